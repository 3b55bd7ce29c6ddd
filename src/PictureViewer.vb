Partial Public Class PictureViewer

    ''' <summary>
    ''' These are the names for the current row. A name's position here equals its Label Tag and
    ''' mImageIndex.
    ''' </summary>
    Private ImageFileList As List(Of String)

    Private mReadOnly As BooleanEnum
    Private _ImageFiles As String
    Private localReadOnly As Boolean
    Private mOffsetX As Integer
    Private mOffsetY As Integer
    Private mImageIndex As Integer
    Friend BuildIn As Boolean

    ''' <summary>
    ''' This field is Friend, so code in the assembly can assign it directly without going through
    ''' the FTPclient setter.
    ''' </summary>
    Friend _FTPClient As FTPClient
    Private WithEvents bdm As Binding

    ''' <summary>
    ''' Only the sender is passed, so handlers read SelectedItem for the new value.
    ''' </summary>
    Public Event SelectedItemChanged(ByVal sender As Object)

    Private ReadOnly Property bd As Binding

    Friend Property FTPclient As FTPClient
        Get
            Return _FTPClient
        End Get
        Set(ByVal value As FTPClient)
            _FTPClient = value
        End Set
    End Property

    Private ReadOnly Property bm As BindingManagerBase

    ''' <summary>
    ''' The property is write-only and stores into mReadOnly, not localReadOnly.
    ''' </summary>
    Public WriteOnly Property [ReadOnly]() As BooleanEnum
        Set(ByVal value As BooleanEnum)
            mReadOnly = value
            '只读时不能增加、删除和清除
            Add.Enabled = (value <> BooleanEnum.TrueString)
            ' Delete and Clear copy Add's state, so TrueString disables all three buttons and any
            ' other value enables them.
            Delete.Enabled = Add.Enabled
            Clear.Enabled = Add.Enabled
        End Set
    End Property

    Public Property SizeMode As System.Windows.Forms.PictureBoxSizeMode

    Public ReadOnly Property ImageFiles As String
        Get
            Return _ImageFiles
        End Get
    End Property

    Friend ReadOnly Property SelectedItem As String

    Friend ReadOnly Property DataColumn As DataCol

    Private ReadOnly Property Table As Table

    ''' <summary>
    ''' FTPclient must be assigned before this runs, or the call fails with NullReferenceException.
    ''' </summary>
    Private Sub OpenFtpManager(ByVal sender As Object, ByVal e As System.EventArgs) Handles Manager.Click
        FTPclient.OpenManager()
    End Sub

    '显示的列
    Private _ColName As String

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' 显示表 table 中当前行的图片列 colName 的图片；远程文件列的FTP客户端为本控件的FTP客户端
    ''' </summary>
    Friend Sub Bind(ByVal table As Table, ByVal colName As String)
        ' Bind must run before ShowRecord or any handler, because Table, _ColName and _DataColumn
        ' are set only here. Manager is shown only when the column has an FTP client.
        _Table = table
        _ColName = colName
        _DataColumn = table.DataColOf(colName)
        FTPclient = _DataColumn.AttachFtp
        Manager.Visible = FTPclient IsNot Nothing
        ShowRecord()
    End Sub

    Private ReadOnly Property CurrentRow() As DataRow
        Get
            Return CType(Table.View.Current, DataRowView).Row
        End Get
    End Property

    ''' <summary>
    ''' 列出当前行的图片（FlowLayoutPanel2 中每个图片一项，单击显示），显示第 index 个（超出时最后一个）
    ''' </summary>
    Private Sub ShowRecord(Optional ByVal index As Integer = 0)
        ' The list is read again from the current row on every call, so it follows record moves,
        ' additions and removals.
        ImageFileList = Table.AttachFiles(_ColName, CurrentRow(_ColName))
        _ImageFiles = String.Join(vbCrLf, ImageFileList)
        FlowLayoutPanel2.Controls.Clear()
        For i As Integer = 0 To ImageFileList.Count - 1
            ' Tag stores the position i, and the click handler passes it to ShowImage. Labels from
            ' the previous row are removed by Controls.Clear above.
            Dim item As New Label With {.AutoSize = True, .Text = ImageFileList(i), .Tag = i, .Cursor = Cursors.Hand}
            AddHandler item.Click, Sub(sender, e) ShowImage(CInt(CType(sender, Label).Tag))
            FlowLayoutPanel2.Controls.Add(item)
        Next
        ' The index is clamped to the last picture. With three pictures, Integer.MaxValue gives 2;
        ' with none it gives -1, and ShowImage then shows no image.
        ShowImage(Math.Min(index, ImageFileList.Count - 1))
    End Sub

    ''' <summary>
    ''' 显示第 index 个图片（远程文件列的先从服务器下载）；index 为 -1 或文件不存在时不显示图片
    ''' </summary>
    Private Sub ShowImage(ByVal index As Integer)
        mImageIndex = index
        ' SelectedItem is Nothing only for index -1, and Delete, Open and SaveAs then do nothing.
        _SelectedItem = If(index >= 0, ImageFileList(index), Nothing)
        ' The old image is detached from the picture box before it is disposed, so the box is
        ' never left holding a disposed image.
        Dim old As Image = C1PictureBox1.Image
        C1PictureBox1.Image = Nothing
        If old IsNot Nothing Then old.Dispose()
        If _SelectedItem IsNot Nothing Then
            Dim path As String = Table.FetchAttachFile(_ColName, _SelectedItem)
            ' The bytes are read into a MemoryStream, so the Image does not keep the file on disk
            ' open. A path that is Nothing or missing leaves the box empty.
            If path IsNot Nothing AndAlso IO.File.Exists(path) Then C1PictureBox1.Image = Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(path)))
        End If
        ' The event is raised on every call, including when no image is shown.
        RaiseEvent SelectedItemChanged(Me)
    End Sub

    Private Sub Add_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Add.Click
        Using dlg As New OpenFileDialog With {.Multiselect = True, .Filter = DataColumn.AttachFilter, .InitialDirectory = DataColumn.AttachSourceFolder}
            If dlg.ShowDialog(FindForm()) <> DialogResult.OK Then Exit Sub
            For Each file As String In dlg.FileNames
                Table.AddAttachFile(CurrentRow, _ColName, file)
            Next
        End Using
        ' Integer.MaxValue is clamped in ShowRecord to the last entry of the refreshed list.
        ShowRecord(Integer.MaxValue)
    End Sub

    Private Sub Delete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Delete.Click
        If SelectedItem Is Nothing Then Exit Sub
        Table.RemoveAttachFiles(CurrentRow, _ColName, New List(Of String) From {SelectedItem})
        ' After a removal, the first remaining picture is shown, or none if the list is empty.
        ShowRecord()
    End Sub

    Private Sub Clear_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Clear.Click
        ' A copy of ImageFileList is passed, so the removal works on a list separate from the
        ' field that ShowRecord replaces.
        Table.RemoveAttachFiles(CurrentRow, _ColName, New List(Of String)(ImageFileList))
        ShowRecord()
    End Sub

    Private Sub Open_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Open.Click
        If SelectedItem IsNot Nothing Then Table.OpenAttachFile(CurrentRow, _ColName, SelectedItem)
    End Sub

    Private Sub SaveAs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SaveAs.Click
        If SelectedItem Is Nothing Then Exit Sub
        Using dlg As New SaveFileDialog With {.FileName = IO.Path.GetFileName(SelectedItem)}
            If dlg.ShowDialog(FindForm()) <> DialogResult.OK Then Exit Sub
            Dim path As String = Table.FetchAttachFile(_ColName, SelectedItem)
            If path IsNot Nothing Then IO.File.Copy(path, dlg.FileName, True)
        End Using
    End Sub

    Private Sub Full_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Full.Click
        ' The chosen mode is kept in the SizeMode property and also applied to the picture box
        ' right away; Stretch_Click does the same with StretchImage.
        SizeMode = PictureBoxSizeMode.Normal
        C1PictureBox1.SizeMode = SizeMode
    End Sub

    Private Sub Stretch_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Stretch.Click
        SizeMode = PictureBoxSizeMode.StretchImage
        C1PictureBox1.SizeMode = SizeMode
    End Sub

    Private Sub PrevRecord_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PrevRecord.Click
        ' After the move, ShowRecord reloads the list for the new current row and shows its first
        ' picture.
        Table.View.MovePrevious()
        ShowRecord()
    End Sub

    Private Sub NextRecord_Click(ByVal sender As Object, ByVal e As EventArgs) Handles NextRecord.Click
        Table.View.MoveNext()
        ' Same as PrevRecord_Click but moving forward; the first picture of the new current row is
        ' shown.
        ShowRecord()
    End Sub

End Class
