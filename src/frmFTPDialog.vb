Option Compare Text

Friend Class frmFTPDialog

    Private WithEvents ftp As FTPClient
    Private dir As String


    ''' <summary>
    ''' btnClose also has DialogResult OK, so closing this way reports OK.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

        Me.Close()


    End Sub

End Class
