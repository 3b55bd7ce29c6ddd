''' <summary>
''' 表示设计状态的项目类
''' </summary>
Public Module ProjectFunction


    '内置的关键字排序
    Friend Const SysSortKey As String = "_SortKey"
    ''' <summary>
    ''' The Sys and System names pair up for sorting, identity and locking as grouped here. Changing
    ''' a value changes every comparison made against it.
    ''' </summary>
    Friend Const SystemSortTemporary As String = "System_Sort_Temporary"

    Friend Const SysIdentify As String = "_Identify"
    Friend Const SystemFilterUnique As String = "System_Filter_Unique"

    Friend Const SysLockKey As String = "_Locked"
    Friend Const SystemFilterTemporary As String = "System_Filter_Temporary"
    '定义当前版本,用于读写文件时进行兼容处理
    Friend Const FileVertion As Double = 1.7

    '项目自用的表（用户、窗口、功能区、报表、视图等）名称的前缀，这些表保存在项目文件中，但不作为数据表显示
    Friend Const SystemTablePrefix As String = "DYNA_"

    Friend LoadMessage As String = ""
    '用于标记是否正在打开表以及打开哪个表
    Friend OpeningProjectFile As String
    Friend OpeningProjectidentify As String


    ''' <summary>
    ''' 创建一个工程；给了 tables 时，工程含有其中的各个表
    ''' </summary>
    Public Function CreateProject(ByVal path As String, Optional ByVal tables As DataSet = Nothing) As Boolean
        ' Only I/O and permission failures turn into False; any other exception thrown while
        ' merging or writing reaches the caller.
        Try
            Using ds As New DataSet("Project")
                If tables IsNot Nothing Then ds.Merge(tables)
                ' WriteSchema puts the schema in the file. OpenProject's ReadXml with ReadSchema
                ' needs it to rebuild the tables with their column types.
                ds.WriteXml(path, XmlWriteMode.WriteSchema)
            End Using
            Return True
        Catch ex As IO.IOException
            Return False
        Catch ex As UnauthorizedAccessException
            Return False
        End Try
    End Function

    ''' <summary>
    ''' 打开项目文件：文件中的每个数据表成为一个 DataTable 和一个 Table。
    ''' </summary>
    Friend Sub OpenProject(ByVal path As String)
        ' Set before anything can throw and cleared in the Finally block, so it marks a load in
        ' progress only while this method runs, even when the load fails or is canceled.
        OpeningProjectFile = path
        Try
            Dim ds As New DataSet
            ds.ReadXml(path, XmlReadMode.ReadSchema)
            GlobalProperties.ProjectFile = path
            '项目图片目录：项目文件夹中的 Images 文件夹
            FriendProperties.ImagePath = IO.Path.Combine(IO.Path.GetDirectoryName(IO.Path.GetFullPath(path)), "Images")
            FriendProperties.DbDataset = ds
            GlobalProperties.Relations = ds.Relations
            _projectSettings = LoadProjectSettings()
            ' A stored PublishDate overrides the loaded settings. It is parsed with the invariant
            ' culture to match the "s" format that SaveProject writes.
            If ds.ExtendedProperties.Contains("PublishDate") Then
                _projectSettings.PublishDate = Date.Parse(CStr(ds.ExtendedProperties("PublishDate")), Globalization.CultureInfo.InvariantCulture)
            End If
            BackupProject(path)
            If MainForm.Instance IsNot Nothing Then MainForm.Instance.ApplyProjectSettings()
            EventCode.Compile()
            Dim before As New System.ComponentModel.CancelEventArgs
            EventCode.Raise("BeforeOpenProject", before)
            ' Cancelling here leaves the data set, file path and settings already in place but
            ' wraps none of the user tables.
            If before.Cancel Then Exit Sub
            For Each bt As System.Data.DataTable In ds.Tables
                ' The prefix test ignores case, so a table named dyna_users is also kept out of
                ' the user table lists.
                If bt.TableName.StartsWith(SystemTablePrefix, StringComparison.OrdinalIgnoreCase) Then Continue For
                Dim dt As New DataTable
                dt.BaseTable = bt
                GlobalProperties.DataTables.Add(bt.TableName, dt)
                GlobalProperties.Tables.Add(New Table(dt))
            Next
            LoadTables()
            ' Runs after LoadTables, and SaveProject makes the same call after writing, so opening
            ' and saving finish each data table the same way.
            For Each dt As DataTable In GlobalProperties.DataTables
                dt.KeepSavedValues()
            Next
            EventCode.Run(_projectSettings._initHandler, EventArgs.Empty)
        Finally
            OpeningProjectFile = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' 项目文件中名为 SystemTablePrefix &amp; name 的项目自用表，没有时建立一个空表，随项目保存
    ''' </summary>
    Friend Function SystemTable(ByVal name As String) As System.Data.DataTable
        ' Creating the set here lets callers get a system table when no project is open yet.
        If FriendProperties.DbDataset Is Nothing Then FriendProperties.DbDataset = New DataSet("Project")
        Dim tables As System.Data.DataTableCollection = FriendProperties.DbDataset.Tables
        ' Example: name "Ribbon" gives the table "DYNA_Ribbon", which is added once and reused on
        ' later calls.
        If Not tables.Contains(SystemTablePrefix & name) Then tables.Add(SystemTablePrefix & name)
        Return tables(SystemTablePrefix & name)
    End Function

    ''' <summary>
    ''' 保存项目：把打开的项目的数据表、关系和项目设置写回项目文件；没有打开项目时什么也不做
    ''' </summary>
    Friend Sub SaveProject()
        If String.IsNullOrEmpty(GlobalProperties.ProjectFile) OrElse FriendProperties.DbDataset Is Nothing Then Exit Sub
        frmChild.SaveOpenDesigns()
        EventCode.Raise("BeforeSaveProject", EventArgs.Empty)
        For Each bt As System.Data.DataTable In FriendProperties.DbDataset.Tables
            For Each row As DataRow In bt.Rows
                ' Rows still being edited get EndEdit so their proposed values become current
                ' before WriteXml serializes the set.
                If row.HasVersion(DataRowVersion.Proposed) Then row.EndEdit()
            Next
        Next
        ' Date.MinValue means no publish date; the extended property is then left as it was read
        ' from the file.
        If _projectSettings IsNot Nothing AndAlso _projectSettings.PublishDate <> Date.MinValue Then
            FriendProperties.DbDataset.ExtendedProperties("PublishDate") = _projectSettings.PublishDate.ToString("s", Globalization.CultureInfo.InvariantCulture)
        End If
        FriendProperties.DbDataset.WriteXml(GlobalProperties.ProjectFile, XmlWriteMode.WriteSchema)
        For Each dt As DataTable In GlobalProperties.DataTables
            dt.KeepSavedValues()
        Next
        If MainForm.Instance IsNot Nothing Then MainForm.Instance.Grid.Invalidate()
        EventCode.Raise("AfterSaveProject", EventArgs.Empty)
    End Sub

End Module
