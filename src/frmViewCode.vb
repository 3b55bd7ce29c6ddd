' Form part whose constructor only builds the designer-defined controls.
Partial Friend Class frmViewCode

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
