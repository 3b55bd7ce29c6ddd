Partial Public Class FileManager

    Friend BuildIn As Boolean

    Private mReadOnly As BooleanEnum
    Private _FileString As String
    Private mFTPClient As FTPClient

    Private WithEvents bdm As Binding

    Private ReadOnly Property bd As Binding

    Private ReadOnly Property bm As BindingManagerBase

    ''' <summary>
    ''' The property is write-only: the value is kept in mReadOnly and has no getter.
    ''' </summary>
    Public WriteOnly Property [ReadOnly]() As BooleanEnum
        Set(ByVal value As BooleanEnum)
            mReadOnly = value
            '只读时不能增加、删除和清除
            Add.Enabled = (value <> BooleanEnum.TrueString)
            ' Delete and Clear copy Add's state, so setting ReadOnly to TrueString disables all
            ' three buttons and any other value enables all three.
            Delete.Enabled = Add.Enabled
            Clear.Enabled = Add.Enabled
        End Set
    End Property

    Friend Property FTPclient As FTPClient

    Public ReadOnly Property FileString As String
        Get
            Return _FileString
        End Get
    End Property

    Private ReadOnly Property Table As Table

    Friend ReadOnly Property DataColumn As DataCol

    ''' <summary>
    ''' FTPclient is an auto-property separate from mFTPClient, and it must be assigned before this
    ''' handler runs.
    ''' </summary>
    Private Sub OpenFtpManager(ByVal sender As Object, ByVal e As System.EventArgs) Handles Manager.Click
        FTPclient.OpenManager()
    End Sub

    '显示的列
    Private _ColName As String
    '当前行的附件
    Private _Files As New List(Of String)

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' 列出表 table 中当前行的文件列 colName 的文件；远程文件列的FTP客户端为本控件的FTP客户端
    ''' </summary>
    Friend Sub Bind(ByVal table As Table, ByVal colName As String)
        ' Bind must run before ShowFiles or any button handler, because Table, _ColName and
        ' _DataColumn are all set only here. The Manager button is shown only when the bound
        ' column has an FTP client.
        _Table = table
        _ColName = colName
        _DataColumn = table.DataColOf(colName)
        FTPclient = _DataColumn.AttachFtp
        Manager.Visible = FTPclient IsNot Nothing
        ShowFiles()
    End Sub

    Private ReadOnly Property CurrentRow() As DataRow
        Get
            ' The view's current item is treated as a DataRowView. That row's _ColName value is
            ' what Table.AttachFiles turns into the file list.
            Return CType(Table.View.Current, DataRowView).Row
        End Get
    End Property

    ''' <summary>
    ''' ListBox1 列出当前行的文件：文件名，或在“完整路径”之后列出完整路径
    ''' </summary>
    Private Sub ShowFiles()
        ' _Files keeps the names as returned, while ListBox1 shows display text only. Handlers
        ' therefore map the selected index back into _Files instead of reading the item text. For
        ' example, with "a.doc" and "b.doc" and full view on, the list shows two full paths, but
        ' SelectedFile still returns "a.doc".
        _Files = Table.AttachFiles(_ColName, CurrentRow(_ColName))
        ' Names are joined with CRLF, so two files give "a.doc" & vbCrLf & "b.doc", and no files
        ' give an empty FileString.
        _FileString = String.Join(vbCrLf, _Files)
        ListBox1.Items.Clear()
        For Each name As String In _Files
            ' A bold FullView font is the only marker of full-path mode, and FullView_Click flips
            ' it.
            ListBox1.Items.Add(If(FullView.Font.Bold, Table.AttachFilePath(_ColName, name), name))
        Next
        ' After each refresh the first file is selected, so Delete, Open and SaveAs have a target.
        ' With no files the index stays -1 and SelectedFile returns Nothing.
        If ListBox1.Items.Count > 0 Then ListBox1.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' 选中的文件，没有选中时为Nothing
    ''' </summary>
    Private ReadOnly Property SelectedFile() As String
        Get
            If ListBox1.SelectedIndex < 0 Then Return Nothing
            Return _Files(ListBox1.SelectedIndex)
        End Get
    End Property

    Private Sub Add_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Add.Click
        Using dlg As New OpenFileDialog With {.Multiselect = True, .Filter = DataColumn.AttachFilter, .InitialDirectory = DataColumn.AttachSourceFolder}
            If dlg.ShowDialog(FindForm()) <> DialogResult.OK Then Exit Sub
            For Each file As String In dlg.FileNames
                ' Each chosen file is added to the current row one at a time, and the list is
                ' refreshed once after the dialog closes.
                Table.AddAttachFile(CurrentRow, _ColName, file)
            Next
        End Using
        ShowFiles()
    End Sub

    Private Sub Delete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Delete.Click
        If SelectedFile Is Nothing Then Exit Sub
        Table.RemoveAttachFiles(CurrentRow, _ColName, New List(Of String) From {SelectedFile})
        ShowFiles()
    End Sub

    Private Sub Clear_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Clear.Click
        ' A copy of _Files is passed, so the removal works on a list separate from the field that
        ' ShowFiles replaces next.
        Table.RemoveAttachFiles(CurrentRow, _ColName, New List(Of String)(_Files))
        ShowFiles()
    End Sub

    ''' <summary>
    ''' Double-clicking a list entry does the same as the Open button.
    ''' </summary>
    Private Sub Open_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Open.Click, ListBox1.DoubleClick
        If SelectedFile IsNot Nothing Then Table.OpenAttachFile(CurrentRow, _ColName, SelectedFile)
    End Sub

    Private Sub SaveAs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SaveAs.Click
        If SelectedFile Is Nothing Then Exit Sub
        Using dlg As New SaveFileDialog With {.FileName = IO.Path.GetFileName(SelectedFile)}
            If dlg.ShowDialog(FindForm()) <> DialogResult.OK Then Exit Sub
            ' FetchAttachFile supplies a local path to copy from. When it returns Nothing nothing
            ' is written, and an existing target file is overwritten.
            Dim path As String = Table.FetchAttachFile(_ColName, SelectedFile)
            If path IsNot Nothing Then IO.File.Copy(path, dlg.FileName, True)
        End Using
    End Sub

    ''' <summary>
    ''' 在文件名和完整路径之间切换，列出完整路径时“完整路径”加粗
    ''' </summary>
    Private Sub FullView_Click(ByVal sender As Object, ByVal e As EventArgs) Handles FullView.Click
        ' A new Font is built from the current one with the style toggled, so each click switches
        ' between names and full paths and then relists.
        FullView.Font = New Font(FullView.Font, If(FullView.Font.Bold, FontStyle.Regular, FontStyle.Bold))
        ShowFiles()
    End Sub

End Class
