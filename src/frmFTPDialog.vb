Option Compare Text

Friend Class frmFTPDialog

    Private WithEvents ftp As FTPClient
    Private dir As String

    ''' <summary>
    ''' 管理 client 设置所指的FTP服务器上的文件
    ''' </summary>
    Friend Sub New(ByVal client As FTPClient)
        InitializeComponent()
        ftp = client
    End Sub

    ''' <summary>
    ''' btnClose also has DialogResult OK, so closing this way reports OK.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

        Me.Close()


    End Sub

End Class
