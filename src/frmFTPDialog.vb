Option Compare Text

Friend Class frmFTPDialog

    Private WithEvents ftp As FTPClient
    ''' <summary>
    ''' Current server directory without leading or trailing slash; "" is the root.
    ''' </summary>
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

    ''' <summary>
    ''' 从客户端的根目录开始列出文件，按客户端的允许设置启用各按钮
    ''' </summary>
    Private Sub frmFTPDialog_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' RootDir may be Nothing; slashes are trimmed so "/pub/" becomes "pub", the form PathOf
        ' expects.
        dir = If(ftp.RootDir, "").Trim("/"c)
        ' The client decides which buttons on this form are enabled.
        ftp.EnableButtons(Me)
        ' Files are listed only when a host is set; otherwise the grid stays empty.
        If Not String.IsNullOrEmpty(ftp.Host) Then Run(Nothing)
    End Sub

    ''' <summary>
    ''' 在表格中列出当前目录；不在根目录时第一行“..”回到上级目录
    ''' </summary>
    Private Sub ShowFiles()
        Dim files As System.Data.DataTable = ftp.ListDirectory(dir)
        ' ".." is added only below the root, compared in the same trimmed form; the listing must
        ' have 名称 and 类型 columns.
        If dir <> If(ftp.RootDir, "").Trim("/"c) Then files.Rows.InsertAt(files.NewRow, 0) : files.Rows(0)("名称") = ".." : files.Rows(0)("类型") = "目录"
        C1FlexGrid1.DataSource = files
    End Sub

    ''' <summary>
    ''' 执行一项操作（可为Nothing）并重列文件；服务器报告的错误显示在消息框中
    ''' </summary>
    Private Sub Run(ByVal action As Action)
        Try
            ' The action runs before the refresh, so the listing shows its result.
            If action IsNot Nothing Then action()
            ShowFiles()
        Catch ex As Net.WebException
            MessageBox.Show(Me, ex.Message, Text)
        End Try
    End Sub

    Private Function Selected() As DataRowView
        If C1FlexGrid1.CurrentRow Is Nothing Then Return Nothing
        Dim row As DataRowView = TryCast(C1FlexGrid1.CurrentRow.DataBoundItem, DataRowView)
        ' The ".." row is not a real entry, so it counts as no selection and the buttons ignore
        ' it.
        If row Is Nothing OrElse CStr(row("名称")) = ".." Then Return Nothing
        Return row
    End Function

    Private Function PathOf(ByVal name As String) As String
        ' Example: dir "pub/docs" and name "a.txt" give "pub/docs/a.txt"; at the root just
        ' "a.txt".
        Return If(dir = "", name, dir & "/" & name)
    End Function

    ''' <summary>
    ''' 双击目录进入该目录，双击“..”回到上级目录
    ''' </summary>
    Private Sub C1FlexGrid1_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles C1FlexGrid1.CellDoubleClick
        ' A row index below 0 is the header row.
        If e.RowIndex < 0 Then Return
        Dim row As DataRowView = TryCast(C1FlexGrid1.Rows(e.RowIndex).DataBoundItem, DataRowView)
        If row Is Nothing OrElse CStr(row("类型")) <> "目录" Then Return
        If CStr(row("名称")) = ".." Then
            ' Example: "pub/docs" becomes "pub", and "pub" becomes "" (the root).
            dir = If(dir.Contains("/"), dir.Substring(0, dir.LastIndexOf("/"c)), "")
        Else
            dir = PathOf(CStr(row("名称")))
        End If
        Run(Nothing)
    End Sub

    Private Sub btnUpload_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUpload.Click
        Using dlg As New OpenFileDialog
            If dlg.ShowDialog(Me) <> DialogResult.OK Then Return
            ' Run executes the lambda synchronously inside the Using block, while dlg is still
            ' available.
            Run(Sub() ftp.Upload(dlg.FileName, dir))
        End Using
    End Sub

    Private Sub btnDownload_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDownload.Click
        Dim row As DataRowView = Selected()
        ' Only file entries can be downloaded; directories are ignored.
        If row Is Nothing OrElse CStr(row("类型")) <> "文件" Then Return
        Using dlg As New SaveFileDialog With {.FileName = CStr(row("名称"))}
            If dlg.ShowDialog(Me) <> DialogResult.OK Then Return
            Run(Sub() ftp.Download(PathOf(CStr(row("名称"))), dlg.FileName))
        End Using
    End Sub

    Private Sub btnRename_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRename.Click
        Dim row As DataRowView = Selected()
        If row Is Nothing Then Return
        ' InputBox returns "" when cancelled, so cancelling, like an unchanged name, stops below.
        Dim name As String = InputBox("请输入新名称：", btnRename.Text, CStr(row("名称"))).Trim
        If name = "" OrElse name = CStr(row("名称")) Then Return
        ' The new path gets a leading "/" while the old one does not; e.g. "pub/a.txt" renamed to
        ' "/pub/b.txt".
        Run(Sub() ftp.Rename(PathOf(CStr(row("名称"))), "/" & PathOf(name)))
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim row As DataRowView = Selected()
        If row Is Nothing Then Return
        ' Tells Delete whether the entry is a directory.
        Run(Sub() ftp.Delete(PathOf(CStr(row("名称"))), CStr(row("类型")) = "目录"))
    End Sub

    Private Sub btnMakeDir_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMakeDir.Click
        Dim name As String = InputBox("请输入目录名称：", btnMakeDir.Text, "").Trim
        ' An empty or cancelled name creates nothing.
        If name = "" Then Return
        Run(Sub() ftp.MakeDir(PathOf(name)))
    End Sub

End Class
