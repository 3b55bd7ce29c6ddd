Option Compare Text

Friend Class frmFTPSelectFile

    Private ftp As FTPClient
    ''' <summary>
    ''' Current server directory without surrounding slashes; "" is the root.
    ''' </summary>
    Private dir As String
    ''' <summary>
    ''' Friend, so code in this assembly can read the chosen file name directly.
    ''' </summary>
    Friend _selectedFile As String

    ''' <summary>
    ''' 在 client 设置所指的FTP服务器上选择一个文件
    ''' </summary>
    Friend Sub New(ByVal client As FTPClient)
        InitializeComponent()
        ftp = client
        ' Set here so the listing run on Load starts at the trimmed root.
        dir = If(client.RootDir, "").Trim("/"c)
    End Sub

    ''' <summary>
    ''' 列出当前目录；不在根目录时第一行“..”回到上级目录
    ''' </summary>
    Private Sub ShowFiles() Handles Me.Load
        ' Runs on Load and again after each directory change.
        Dim files As System.Data.DataTable = ftp.ListDirectory(dir)
        If dir <> If(ftp.RootDir, "").Trim("/"c) Then files.Rows.InsertAt(files.NewRow, 0) : files.Rows(0)("名称") = ".." : files.Rows(0)("类型") = "目录"
        ' Rebinding the grid replaces the previous directory's rows.
        C1FlexGrid1.DataSource = files
    End Sub

    ''' <summary>
    ''' 双击目录进入该目录，双击文件即选定它
    ''' </summary>
    Private Sub C1FlexGrid1_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles C1FlexGrid1.CellDoubleClick
        If e.RowIndex < 0 Then Return
        Dim row As DataRowView = TryCast(C1FlexGrid1.Rows(e.RowIndex).DataBoundItem, DataRowView)
        If row Is Nothing Then Return
        ' Double-clicking a file goes through btnOK so it passes the same checks and sets the same
        ' result.
        If CStr(row("类型")) = "文件" Then
            btnOK.PerformClick()
        ElseIf CStr(row("名称")) = ".." Then
            ' Example: "pub/docs" goes up to "pub", and "pub" to the root "".
            dir = If(dir.Contains("/"), dir.Substring(0, dir.LastIndexOf("/"c)), "")
            ShowFiles()
        Else
            ' Appends the folder name, with no slash at the root; e.g. "" and "pub" give "pub".
            dir = If(dir = "", "", dir & "/") & CStr(row("名称"))
            ShowFiles()
        End If
    End Sub

    ''' <summary>
    ''' 选定当前行的文件，返回它在服务器上的路径
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If C1FlexGrid1.CurrentRow Is Nothing Then Return
        Dim row As DataRowView = TryCast(C1FlexGrid1.CurrentRow.DataBoundItem, DataRowView)
        ' Directory and ".." rows cannot be chosen as the result.
        If row Is Nothing OrElse CStr(row("类型")) <> "文件" Then Return
        ' Example: dir "pub" and "a.txt" give "pub/a.txt".
        _selectedFile = If(dir = "", "", dir & "/") & CStr(row("名称"))
        ' Setting DialogResult closes the modal dialog with OK.
        DialogResult = DialogResult.OK
    End Sub

End Class
