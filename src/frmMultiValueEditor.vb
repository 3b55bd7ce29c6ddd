' Editor dialog whose OK and Cancel buttons set the matching DialogResult and then close it, so
' the caller can tell whether the edit was accepted.
Option Compare Text
Imports C1.Win.C1Input
Public Class frmMultiValueEditor

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

End Class
