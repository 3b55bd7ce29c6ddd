Option Compare Text

Partial Public Class Table

    ''' <summary>
    ''' 表格中当前单元格所在的列，没有当前单元格时为Nothing
    ''' </summary>
    Friend ReadOnly Property CurrentCol() As Col
        Get
            ' A Nothing column name yields Nothing without touching Columns.
            If CurrentColName Is Nothing Then Return Nothing
            Return Columns(CurrentColName)
        End Get
    End Property

    ''' <summary>
    ''' 当前行中当前列的值，没有当前单元格时为DBNull
    ''' </summary>
    Friend ReadOnly Property CurrentValue() As Object
        Get
            Dim drv As DataRowView = TryCast(_View.Current, DataRowView)
            ' DBNull is returned, not Nothing, when the current item is not a DataRowView or no
            ' column is current, so the result reads like an empty cell.
            If drv Is Nothing OrElse CurrentColName Is Nothing Then Return DBNull.Value
            Return drv(CurrentColName)
        End Get
    End Property

#Region "附件"
    ''' <summary>
    ''' 列 colName 的设置（DataCol），没有该列时为Nothing
    ''' </summary>
    Friend Function DataColOf(ByVal colName As String) As DataCol
        ' Settings are found through the project table named after the base table. A missing
        ' project table gives Nothing.
        Dim dt As DataTable = GlobalProperties.DataTables(BaseTable.TableName)
        If dt Is Nothing Then Return Nothing
        Return dt.DataCols(colName)
    End Function

    ''' <summary>
    ''' 列 colName 的多值分隔符，没有该列时为逗号
    ''' </summary>
    Private Function AttachSeparator(ByVal colName As String) As String
        Dim dc As DataCol = DataColOf(colName)
        ' A column with no settings falls back to a comma, so AttachFiles and AddAttachFile still
        ' split and join the same way.
        Return If(dc Is Nothing, ",", dc.AttachSeparator)
    End Function

    ''' <summary>
    ''' 列 colName 的单元格值 value 中的附件，以列的多值分隔符分隔（也认每行一个）
    ''' </summary>
    Friend Function AttachFiles(ByVal colName As String, ByVal value As Object) As List(Of String)
        Dim files As New List(Of String)
        ' The separator, CRLF and LF are all split on, so a value kept one per line also works.
        ' For example, separator ';' and the text a.doc;b.xls, a line break, then c.pdf give
        ' a.doc, b.xls and c.pdf. DBNull and Nothing convert to an empty string and give an empty
        ' list.
        For Each line As String In Convert.ToString(value).Split(New String() {AttachSeparator(colName), vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)
            If line.Trim() <> "" Then files.Add(line.Trim())
        Next
        Return files
    End Function

    ''' <summary>
    ''' 附件 name 的完整路径：复制到本地的附件在列的附件文件夹中，远程文件列的附件是服务器上的地址，其余附件记的就是完整路径
    ''' </summary>
    Friend Function AttachFilePath(ByVal colName As String, ByVal name As String) As String
        ' A rooted name was recorded as a full path and is used as it stands, whatever the column
        ' settings.
        If IO.Path.IsPathRooted(name) Then Return name
        Dim ftp As FTPClient = DataColOf(colName).AttachFtp
        ' For a remote column, the ftp scheme, the host, a slash and RemotePath are joined.
        If ftp IsNot Nothing Then Return "ftp://" & ftp.Host & "/" & RemotePath(ftp, name)
        Return IO.Path.Combine(DataColOf(colName).AttachFolder, name)
    End Function

    ''' <summary>
    ''' 附件 name 在FTP服务器上的路径：客户端目录中的 name
    ''' </summary>
    Private Shared Function RemotePath(ByVal ftp As FTPClient, ByVal name As String) As String
        ' Under VB string comparison a Nothing RootDir also equals "", so the name is used alone.
        ' Root dir docs with name a.pdf gives docs/a.pdf.
        Return If(ftp.RootDir = "", name, ftp.RootDir & "/" & name)
    End Function

    ''' <summary>
    ''' 打开或显示附件 name 时用的本地文件：远程文件列的附件先从服务器下载到临时文件夹，下载不成时为Nothing
    ''' </summary>
    Friend Function FetchAttachFile(ByVal colName As String, ByVal name As String) As String
        ' Rooted names never go through FTP, matching AttachFilePath; only bare names on a remote
        ' column are downloaded.
        Dim ftp As FTPClient = If(IO.Path.IsPathRooted(name), Nothing, DataColOf(colName).AttachFtp)
        If ftp Is Nothing Then Return AttachFilePath(colName, name)
        ' Every download goes into one fixed subfolder of the system temp folder, created if
        ' needed, so the local copy is keyed by file name alone.
        Dim local As String = IO.Path.Combine(IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "EvviviaFtp")).FullName, name)
        ' The local path is returned only if the download raised no WebException. Nothing tells
        ' OpenAttachFile there is nothing to open.
        Return If(RunFtp(Sub() ftp.Download(RemotePath(ftp, name), local)), local, Nothing)
    End Function

    ''' <summary>
    ''' 执行一项FTP操作：服务器连不上或报告错误时显示消息并返回False，程序照常运行
    ''' </summary>
    Private Shared Function RunFtp(ByVal action As Action) As Boolean
        ' Only a WebException becomes a message and False; any other exception from the action
        ' still reaches the caller.
        Try
            action()
            Return True
        Catch ex As Net.WebException
            MessageBox.Show("远程文件操作失败：" & ex.Message, "远程文件")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' 把文件 source 加到行 row 的列 colName 的附件中（先执行BeforeAttachFile和BeforeAddFile，代码取消时不加）：远程文件列上传到服务器并记下文件名（上传不成时不加），
    ''' 列设为自动复制附件时复制到附件文件夹并记下文件名，否则记下完整路径
    ''' </summary>
    Friend Sub AddAttachFile(ByVal row As DataRow, ByVal colName As String, ByVal source As String)
        ' If either event sets Cancel, nothing is uploaded, copied or written to the cell.
        If Not RunAttachEvents(row, colName, "BeforeAttachFile", "BeforeAddFile") Then Exit Sub
        Dim dc As DataCol = DataColOf(colName)
        Dim name As String = source
        ' A remote column uploads the file and records its bare name. A copying column with an
        ' attach path copies the file and records its bare name. Anything else, including a column
        ' with no settings, records the source path unchanged.
        Dim ftp As FTPClient = If(dc Is Nothing, Nothing, dc.AttachFtp)
        If ftp IsNot Nothing Then
            name = IO.Path.GetFileName(source)
            ' The remote directory chain is made before every upload. If that or the upload raises
            ' a WebException, the method stops before the cell changes.
            If Not RunFtp(Sub()
                              MakeRemoteDir(ftp)
                              ftp.Upload(source, ftp.RootDir)
                          End Sub) Then Exit Sub
        ElseIf dc IsNot Nothing AndAlso dc.CopiesAttachFile AndAlso GlobalProperties.AttachPath IsNot Nothing Then
            IO.Directory.CreateDirectory(dc.AttachFolder)
            name = IO.Path.GetFileName(source)
            Dim target As String = IO.Path.Combine(dc.AttachFolder, name)
            ' The copy is skipped when the source already is the target (full paths compared
            ' ignoring case), since a file cannot be copied onto itself. Otherwise a same-named
            ' file in the folder is overwritten.
            If Not String.Equals(IO.Path.GetFullPath(source), IO.Path.GetFullPath(target), StringComparison.OrdinalIgnoreCase) Then IO.File.Copy(source, target, True)
        End If
        Dim files As List(Of String) = AttachFiles(colName, row(colName))
        ' List.Contains compares exactly, so adding b.pdf to a,b.pdf leaves the names as they
        ' were; the cell is still rewritten with the column's separator.
        If Not files.Contains(name) Then files.Add(name)
        row(colName) = String.Join(AttachSeparator(colName), files)
    End Sub

    ''' <summary>
    ''' 在服务器上逐级建立客户端的目录，已有的目录不变
    ''' </summary>
    Private Shared Sub MakeRemoteDir(ByVal ftp As FTPClient)
        ' Each prefix is made in turn, so root dir a/b makes a/ then a/b/. A WebException that
        ' carries a server response is ignored, which leaves existing directories alone. One with
        ' no response, such as a failed connection, goes on to RunFtp.
        Dim dir As String = ""
        For Each part As String In ftp.RootDir.Split(New Char() {"/"c}, StringSplitOptions.RemoveEmptyEntries)
            dir &= part & "/"
            Try
                ftp.MakeDir(dir)
            Catch ex As Net.WebException When ex.Response IsNot Nothing
            End Try
        Next
    End Sub
    ''' <summary>
    ''' 从行 row 的列 colName 的附件中去掉 names，再按列的设置处理附件文件夹中的这些文件
    ''' </summary>
    Friend Sub RemoveAttachFiles(ByVal row As DataRow, ByVal colName As String, ByVal names As List(Of String))
        Dim files As List(Of String) = AttachFiles(colName, row(colName))
        ' Names are removed by exact match. When none are left the cell becomes DBNull, not an
        ' empty string.
        files.RemoveAll(Function(n) names.Contains(n))
        row(colName) = If(files.Count = 0, CObj(DBNull.Value), String.Join(AttachSeparator(colName), files))
        ' The files are handled after the cell is updated, so keeping the files still leaves their
        ' names out of the cell.
        DeleteAttachFiles(colName, names)
    End Sub

    ''' <summary>
    ''' 删除附件或记录时，复制到附件文件夹（远程文件列为服务器）中的文件：列设为自动删除附件时删除，设为不删除时保留，
    ''' 未设置时在 frmDeleteAttachFile 中询问，勾选以后不再询问时把这次的选择记入列的设置
    ''' </summary>
    Friend Sub DeleteAttachFiles(ByVal colName As String, ByVal names As List(Of String))
        Dim dc As DataCol = DataColOf(colName)
        ' Only bare names refer to files the program copied or uploaded. Rooted names are never
        ' deleted.
        Dim local As List(Of String) = names.FindAll(Function(n) Not IO.Path.IsPathRooted(n))
        ' Nothing is asked or deleted when the column has no settings, no bare names remain, or
        ' the column is set to keep files.
        If dc Is Nothing OrElse local.Count = 0 OrElse dc.DeletesAttachFile = BooleanEnum.FalseString Then Exit Sub
        If dc.DeletesAttachFile = BooleanEnum.Default Then
            Using f As New frmDeleteAttachFile
                ' Cancelling the dialog, or choosing to keep the files, skips the deletion. The
                ' don't-ask-again choice is saved as keep only when the dialog returned OK.
                If f.ShowDialog(MainForm.Instance) <> DialogResult.OK OrElse Not f.rdoDelete.Checked Then
                    If f.DialogResult = DialogResult.OK AndAlso f.chkAuto.Checked Then dc.AutoDeleteAttachFile = BooleanEnum.FalseString
                    Exit Sub
                End If
                ' Delete was chosen; with don't-ask-again checked it is saved as always delete.
                If f.chkAuto.Checked Then dc.AutoDeleteAttachFile = BooleanEnum.TrueString
            End Using
        End If
        Dim ftp As FTPClient = dc.AttachFtp
        For Each name As String In local
            ' A remote failure shows its message and the loop goes on with the next name.
            ' File.Delete does nothing for a local file that is already gone.
            If ftp Is Nothing Then IO.File.Delete(AttachFilePath(colName, name)) Else RunFtp(Sub() ftp.Delete(RemotePath(ftp, name)))
        Next
    End Sub

    ''' <summary>
    ''' 用系统中与文件关联的程序打开行 row 的列 colName 的附件 name（先执行BeforeOpenFile；代码取消或远程文件下载不成时不打开）
    ''' </summary>
    Friend Sub OpenAttachFile(ByVal row As DataRow, ByVal colName As String, ByVal name As String)
        If Not RunAttachEvents(row, colName, "BeforeOpenFile") Then Exit Sub
        Dim path As String = FetchAttachFile(colName, name)
        If path Is Nothing Then Exit Sub
        ' On Unix the quoted path goes to xdg-open without the shell. Elsewhere Process.Start
        ' opens the path with the program associated with its file type.
        If Environment.OSVersion.Platform = PlatformID.Unix Then
            Process.Start(New ProcessStartInfo("xdg-open", """" & path & """") With {.UseShellExecute = False})
        Else
            Process.Start(path)
        End If
    End Sub
#End Region

#Region "撤销"
    ''' <summary>
    ''' 本表的撤销列表
    ''' </summary>
    Friend ReadOnly Property UndoList() As UndoInfoListClass
        Get
            ' The list is created on first access and then kept by the table.
            If _undoInfo Is Nothing Then _undoInfo = New UndoInfoListClass
            Return _undoInfo
        End Get
    End Property

    ''' <summary>
    ''' 行 row 是否已锁定（锁定列 SysLockKey 为True）
    ''' </summary>
    Friend Shared Function IsRowLocked(ByVal row As DataRow) As Boolean
        ' The result is False when the table has no lock column or the cell is DBNull. The checks
        ' short-circuit, so CBool never sees DBNull.
        Return row.Table.Columns.Contains(SysLockKey) AndAlso Not IsDBNull(row(SysLockKey)) AndAlso CBool(row(SysLockKey))
    End Function

    ''' <summary>
    ''' 显示本表的表格 grid 中第rowIndex行、第colIndex列的单元格是否不能编辑：表锁定、列锁定或行锁定（主表格和记录表格共用）
    ''' </summary>
    Friend Function IsCellLocked(ByVal grid As DataGridView, ByVal rowIndex As Integer, ByVal colIndex As Integer) As Boolean
        ' Negative indexes, the header cells, are never locked. A grid row with no bound
        ' DataRowView is checked with row Nothing, so only the table and column locks apply.
        If rowIndex < 0 OrElse colIndex < 0 Then Return False
        Dim drv As DataRowView = TryCast(grid.Rows(rowIndex).DataBoundItem, DataRowView)
        Return IsCellLocked(If(drv Is Nothing, Nothing, drv.Row), grid.Columns(colIndex).DataPropertyName)
    End Function

    ''' <summary>
    ''' 行 row（没有时为 Nothing）中列 colName 的值是否不能编辑：表锁定、列锁定或行锁定（表格和窗口的输入框共用）
    ''' </summary>
    Friend Function IsCellLocked(ByVal row As DataRow, ByVal colName As String) As Boolean
        Dim dt As DataTable = DataTable
        Dim dc As DataCol = DataColOf(colName)
        ' Any one of the three locks is enough. A missing project table or column setting skips
        ' that check.
        Return (dt IsNot Nothing AndAlso dt.IsReadOnly) OrElse (dc IsNot Nothing AndAlso dc.IsLocked) OrElse (row IsNot Nothing AndAlso IsRowLocked(row))
    End Function

    ''' <summary>
    ''' 表格中选定单元格所在的列（没有选定时为当前列）的列名
    ''' </summary>
    Friend Function SelectedColNames() As List(Of String)
        Dim names As New List(Of String)
        ' Each column name is kept once, in the order SelectedCells yields them. The list is empty
        ' only when nothing is selected and no column is current.
        For Each cell As DataGridViewCell In _grid.SelectedCells
            If Not names.Contains(cell.OwningColumn.DataPropertyName) Then names.Add(cell.OwningColumn.DataPropertyName)
        Next
        If names.Count = 0 AndAlso CurrentColName IsNot Nothing Then names.Add(CurrentColName)
        Return names
    End Function

    ''' <summary>
    ''' 表格中选定单元格所在的行（没有选定时为当前行）
    ''' </summary>
    Friend Function SelectedRows() As List(Of DataRow)
        Dim rows As New List(Of DataRow)
        ' Cells on unbound rows are skipped, and a DataRow is listed once however many of its
        ' cells are selected. The current row is the fallback.
        For Each cell As DataGridViewCell In _grid.SelectedCells
            Dim drv As DataRowView = TryCast(cell.OwningRow.DataBoundItem, DataRowView)
            If drv IsNot Nothing AndAlso Not rows.Contains(drv.Row) Then rows.Add(drv.Row)
        Next
        Dim current As DataRowView = TryCast(_View.Current, DataRowView)
        If rows.Count = 0 AndAlso current IsNot Nothing Then rows.Add(current.Row)
        Return rows
    End Function
#End Region

#Region "回收站"
    ''' <summary>
    ''' 本表的回收站：项目自用表 Recycle_表名，列与本表相同，随项目保存
    ''' </summary>
    Friend ReadOnly Property RecycleTable() As System.Data.DataTable
        Get
            ' Nothing as done ensures only this table's recycle table, not those of its child
            ' tables.
            Return RecycleOf(BaseTable, Nothing)
        End Get
    End Property

    ''' <summary>
    ''' 表 table 的回收站，没有时建立；done 不为Nothing时也为其各级子表建立（跳过 done 中已有的表）
    ''' </summary>
    Private Shared Function RecycleOf(ByVal table As System.Data.DataTable, ByVal done As List(Of System.Data.DataTable)) As System.Data.DataTable
        Dim recycle As System.Data.DataTable = ProjectFunction.SystemTable("Recycle_" & table.TableName)
        ' Columns are added by name and type only when absent, so a recycle table gains the
        ' source's new columns but keeps old ones.
        For Each col As DataColumn In table.Columns
            If Not recycle.Columns.Contains(col.ColumnName) Then recycle.Columns.Add(col.ColumnName, col.DataType)
        Next
        ' The done list stops a table from being visited twice when relations share a child or
        ' lead back to an earlier table.
        If done IsNot Nothing Then
            done.Add(table)
            For Each relation As DataRelation In table.ChildRelations
                If Not done.Contains(relation.ChildTable) Then RecycleOf(relation.ChildTable, done)
            Next
        End If
        Return recycle
    End Function

    ''' <summary>
    ''' 删除的行先放进回收站，其附件按列的设置处理。级联删除子表的行时不能再向项目中加表，所以子表的回收站在此先建好
    ''' </summary>
    Private Sub BaseTable_RowDeleting(ByVal sender As Object, ByVal e As DataRowChangeEventArgs)
        ' Every descendant's recycle table is built before the cascade starts, so cascaded child
        ' deletions can copy their rows without adding tables.
        Dim recycle As System.Data.DataTable = RecycleOf(BaseTable, New List(Of System.Data.DataTable))
        Dim copy As DataRow = recycle.NewRow()
        For Each col As DataColumn In BaseTable.Columns
            copy(col.ColumnName) = e.Row(col)
            Dim dc As DataCol = DataColOf(col.ColumnName)
            ' Attachment columns have their files handled by the column's delete setting, which
            ' may show the ask dialog once for each such column.
            If dc IsNot Nothing AndAlso dc.AttachKind <> ExtendColumnTypeEnum.None Then DeleteAttachFiles(col.ColumnName, AttachFiles(col.ColumnName, e.Row(col)))
        Next
        ' The copy is added only after every column is processed.
        recycle.Rows.Add(copy)
    End Sub
#End Region

End Class
