' Describes a ribbon subtotal-mode list for the designer, with one write-only title property kept
' in _Text.
Option Compare Text
<CodeCategory("RibbbonSubtotalModeList")> _
Friend Class RibbonSubtotalModeList
    Inherits RibbonItem

    Private _Text As String
    ''' <summary>
    ''' 标题
    ''' </summary>
    <PropertyOrder(1.1)> _
    <System.ComponentModel.Category("属性"), System.ComponentModel.DisplayName("标题")> _
    Public WriteOnly Property Text() As String
        Set(ByVal value As String)
            _Text = value
        End Set
    End Property


End Class
