Imports System.ComponentModel
''' <summary>
''' Shares its code category with RibbonExcelReportListAlternate.
''' </summary>
<CodeCategory("RibbonExcelReportList")> _
Friend Class RibbonExcelReportList
    Inherits ToolbarButton


#Region "属性"
    ''' <summary>
    ''' Write-only: the caption is kept in _Text.
    ''' </summary>
    <Category("属性"), DisplayName("标题"), PropertyOrder(1.1)> _
    Public WriteOnly Property Text As String
        Set(ByVal value As String)
            _Text = value
        End Set
    End Property
#End Region

#Region "Private"
    Private _Text As String
#End Region
End Class
