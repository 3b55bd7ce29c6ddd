' Describes a ribbon paper list for the designer, with one write-only title property stored in
' _Text.
Option Compare Text
<CodeCategory("RibbonPaperList")> _
Friend Class RibbonPaperList
    Inherits RibbonItem

    Private _Text As String
    ''' <summary>
    ''' 标题
    ''' </summary>
    <System.ComponentModel.Category("属性"), PropertyOrder(1.1)> _
    <System.ComponentModel.DisplayName("标题")> _
    Public WriteOnly Property Text() As String
        Set(ByVal value As String)
            _Text = value
        End Set
    End Property

End Class
