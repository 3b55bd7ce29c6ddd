' Holds a label's caption and hides LargeImage from the grid. That property discards assignments
' and always reads back Nothing.
Imports System.ComponentModel

<HelpID("1116"), CodeCategory("RibbonLabel")> Friend Class RibbonLabel
    Inherits RibbonItem
    Private sText As String
    <Category("属性"), DisplayName("标题"), PropertyOrder(1.1)> Public WriteOnly Property Text() As String
        Set(ByVal value As String)
            sText = value
        End Set
    End Property

    <Browsable(False)> Public Property LargeImage() As String
        Set(ByVal value As String)

        End Set
        Get
            Return Nothing
        End Get
    End Property
End Class
