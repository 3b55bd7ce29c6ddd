' Holds only a caption, listed as 标题 under 属性 in the property grid. The setter stores any string,
' Nothing included.
Imports System.ComponentModel

<CodeCategory("RibbonGroupTableList")> Friend Class RibbonGroupTableList
    Inherits RibbonItem
    Private sText As String
    <PropertyOrder(1.1), DisplayName("标题"), Category("属性")> Public WriteOnly Property Text() As String
        Set(ByVal value As String)
            sText = value
        End Set
    End Property
End Class
