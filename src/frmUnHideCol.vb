Friend Class frmUnHideCol

    Private CurrentTable As Table

    ''' <summary>
    ''' Closing a modal form without a DialogResult makes ShowDialog return Cancel.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
