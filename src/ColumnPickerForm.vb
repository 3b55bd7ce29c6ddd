' Holds the owning table and a pending value; the cancel handler sets the dialog result to Cancel.
Option Compare Text

Partial Class ColumnPickerForm
    Private owningTable As Table
    Friend pendingValue As String

    Private Sub OnCancelButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DialogResult = DialogResult.Cancel
    End Sub
End Class
