Option Compare Text

Partial Public Class MainForm

    ''' <summary>
    ''' 在主窗口中打开另一个项目：先保存当前项目，项目有用户时请用户登录，再为新项目的每个数据表建立页面
    ''' </summary>
    Friend Sub OpenProjectFile(ByVal path As String)
        ' The cell being edited is committed first, so SaveProject stores it before the current
        ' project is torn down.
        Grid.EndEdit()
        ProjectFunction.SaveProject()
        '表格先离开单元格：新行中不合列类型的值连同其行取消，表格换列表时不再留在新行的编辑中
        Grid.CurrentCell = Nothing
        Grid.DataSource = Nothing
        tabControl1.TabPages.Clear()
        ' Empty collections and no main table mean that OpenProject and ShowTables fill in only
        ' the new project's tables.
        GlobalProperties.DataTables = New DataTableCollection
        GlobalProperties.Tables = New TableCollection
        GlobalProperties.MainTable = Nothing
        ProjectFunction.OpenProject(path)
        ' If logon is refused, the tab pages stay empty, because they were cleared above and
        ' ShowTables is skipped.
        If frmLogon.Logon() Then ShowTables()
    End Sub

    ''' <summary>
    ''' 把项目设置中主窗口所用的各项用到主窗口：界面风格、窗口大小及按钮、在线升级、表页面的图标、开发功能，以及保存过的表格外观
    ''' </summary>
    Friend Sub ApplyProjectSettings()
        Dim settings As ProjectSettings = SharedState._projectSettings
        If settings Is Nothing Then Exit Sub
        VisualStyle = settings.VisualStyle
        MaximizeBox = settings.MaximizeBox
        MinimizeBox = settings.MinimizeBox
        Dim border As FormBorderStyle = If(settings.AllowResize, FormBorderStyle.Sizable, FormBorderStyle.FixedSingle)
        If FormBorderStyle <> border Then FormBorderStyle = border
        If settings.MaxForm Then
            WindowState = FormWindowState.Maximized
        Else
            WindowState = FormWindowState.Normal
            ' A saved size is used only when both dimensions are positive, so 0 x 600 keeps the
            ' current size.
            If settings.FormWidth > 0 AndAlso settings.FormHeight > 0 Then Size = New Size(settings.FormWidth, settings.FormHeight)
        End If
        _RemoteUpdate = settings.RemoteUpdate
        '通过互联网升级时经 GlobalProperties.UpdatePath 设置：http 的 zip 路径随即检查新版本，连不上时不检查
        Try
            ' A WebException raised while the setter checks for a new version is swallowed, so an
            ' unreachable server does not stop the remaining settings. A non-remote path goes
            ' straight into the field that CheckUpdate reads.
            If _RemoteUpdate Then GlobalProperties.UpdatePath = settings.UpdatePath Else _UpdatePath = settings.UpdatePath
        Catch ex As Exception When TypeOf ex Is Net.WebException OrElse TypeOf ex.InnerException Is Net.WebException
        End Try
        Grid.lf = ProjectFunction.LoadLookAndFeel()
        ShowTableIcons()
        Ribbon.ShowDevelop()
    End Sub

End Class
