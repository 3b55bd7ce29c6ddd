Option Compare Text

Public Class frmCodeManager
    Private dr As DataRow
    ''' <summary>
    ''' Setting DialogResult to Cancel closes the form when it was shown modally.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = DialogResult.Cancel
    End Sub

End Class
