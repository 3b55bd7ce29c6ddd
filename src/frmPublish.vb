Public Class frmPublish
    Private PublishInfo As PublishProperty

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
End Class
