Imports System.ComponentModel
''' <summary>
''' Uses the same "RibbonExcelReportList" code category as RibbonExcelReportList, with the same
''' Text.
''' </summary>
<CodeCategory("RibbonExcelReportList")> _
Friend Class RibbonExcelReportListAlternate
    Inherits ToolbarButton


#Region "属性"
    <Category("属性"), DisplayName("标题"), PropertyOrder(1.1)> _
    Public Property Text As String
        Get
            Return _Text
        End Get
        Set(ByVal value As String)
            _Text = value
        End Set
    End Property
#End Region

#Region "Private"
    Private _Text As String
#End Region
End Class
