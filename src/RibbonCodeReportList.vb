' Holds only a caption, listed as 标题 under 属性. Its CodeCategory value is the same one that
' RibbonExcelReportList uses.
Imports System.ComponentModel

<CodeCategory("RibbonExcelReportList")> Friend Class RibbonCodeReportList
    Inherits RibbonItem
    Private sText As String
    <Category("属性"), PropertyOrder(1.1), DisplayName("标题")> Public WriteOnly Property Text() As String
        Set(ByVal value As String)
            sText = value
        End Set
    End Property
End Class
