' A partial class whose constructor does nothing but call InitializeComponent.
Option Compare Text

Partial Public Class ControlNotifyFilter

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
