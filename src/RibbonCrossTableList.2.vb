' Holds only a caption, entered in the property grid as 标题 under 属性. The setter stores any string
' unchecked, Nothing included.
Imports System.ComponentModel

<CodeCategory("RibbonCrossTableList")> Friend Class RibbonCrossTableList
    Inherits RibbonItem
    Private sText As String
    <DisplayName("标题"), PropertyOrder(1.1), Category("属性")> Public WriteOnly Property Text() As String
        Set(ByVal value As String)
            sText = value
        End Set
    End Property
End Class
