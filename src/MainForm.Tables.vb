Option Compare Text

''' <summary>
''' 主窗口：新建、重命名和删除表时，同时增加、改名和去掉表的页面
''' </summary>
Partial Class MainForm

    ''' <summary>
    ''' 把数据表加入项目：项目数据、DataTables、Tables，并为它建立页面、显示它
    ''' </summary>
    Friend Function AddTable(ByVal baseTable As System.Data.DataTable) As Table
        ' DataTableCollection.Add throws on a duplicate table name. Unlike
        ' ProjectFunction.AddTable, nothing here renames, so the caller must pass a unique name.
        FriendProperties.DbDataset.Tables.Add(baseTable)
        Dim dt As New DataTable
        dt.BaseTable = baseTable
        GlobalProperties.DataTables.Add(baseTable.TableName, dt)
        Dim t As New Table(dt)
        GlobalProperties.Tables.Add(t)
        Dim page As New C1MainTablePage
        page.Table = t
        page.Text = t._displayName
        t.Grid = Grid
        tabControl1.TabPages.Add(page)
        ' The first table added to an empty project becomes the main table.
        If GlobalProperties.MainTable Is Nothing Then GlobalProperties.MainTable = t
        t.Show()
        Return t
    End Function

    ''' <summary>
    ''' 表改名，页面随之改名
    ''' </summary>
    Friend Sub RenameTable(ByVal t As Table, ByVal name As String)
        ' The old name is captured before renaming because the registries, sheets, extend settings
        ' and views are all keyed by it.
        Dim oldName As String = t.BaseTable.TableName
        t.BaseTable.TableName = name
        GlobalProperties.DataTables.Rename(oldName, name)
        GlobalProperties.Tables.Rename(oldName, name)
        t._displayName = name
        ProjectFunction.RenameSheets(oldName, name)
        Table.RenameExtendSettings(oldName, name)
        ' The views are touched only when their system table exists. Rows are matched ignoring
        ' case under Option Compare Text.
        If FriendProperties.DbDataset.Tables.Contains(ProjectFunction.SystemTablePrefix & "TableViews") Then
            For Each r As DataRow In Table.ViewsTable.Rows
                If CStr(r("Table")) = oldName Then r("Table") = name
            Next
        End If
        Dim page As C1MainTablePage = TablePage(t)
        If page IsNot Nothing Then page.Text = name
    End Sub

    ''' <summary>
    ''' 从项目中删除表及其页面；有关系的表不能删除，返回False
    ''' </summary>
    Friend Function RemoveTable(ByVal t As Table) As Boolean
        Dim bt As System.Data.DataTable = t.BaseTable
        ' CanRemove is False when the table takes part in a relation or constraint, and returning
        ' here leaves the project unchanged.
        If Not FriendProperties.DbDataset.Tables.CanRemove(bt) Then Return False
        FriendProperties.DbDataset.Tables.Remove(bt)
        ProjectFunction.RenameSheets(bt.TableName, Nothing)
        Table.RenameExtendSettings(bt.TableName, Nothing)
        If FriendProperties.DbDataset.Tables.Contains(ProjectFunction.SystemTablePrefix & "TableViews") Then
            ' ToList copies the matching rows first, so removing them does not alter the
            ' collection being enumerated.
            For Each r As DataRow In Table.ViewsTable.Rows.Cast(Of DataRow).Where(Function(v) CStr(v("Table")) = bt.TableName).ToList
                Table.ViewsTable.Rows.Remove(r)
            Next
        End If
        GlobalProperties.DataTables.Remove(bt.TableName)
        ' DataTables is keyed by the base table name, while Tables is keyed by the display name.
        GlobalProperties.Tables.Remove(t._displayName)
        tabControl1.TabPages.Remove(TablePage(t))
        ' With no page left, the grid and both table references are cleared. Otherwise a removed
        ' main table hands its role to the first page's table.
        If tabControl1.TabPages.Count = 0 Then
            Grid.DataSource = Nothing
            GlobalProperties.MainTable = Nothing
            GlobalProperties.CurrentTable = Nothing
        ElseIf GlobalProperties.MainTable Is t Then
            GlobalProperties.MainTable = CType(tabControl1.TabPages(0), C1MainTablePage).Table
        End If
        If tabControl1.TabPages.Count > 0 Then ShowPage()
        Return True
    End Function

    ''' <summary>
    ''' Returns Nothing when no page shows t, which RenameTable checks for.
    ''' </summary>
    Private Function TablePage(ByVal t As Table) As C1MainTablePage
        Return tabControl1.TabPages.OfType(Of C1MainTablePage).FirstOrDefault(Function(p) p.Table Is t)
    End Function
End Class

''' <summary>
''' 主窗口：表格左边的筛选树和加载树
''' </summary>
Partial Class MainForm
    '放置筛选树和加载树的面板，用到时建立
    Private TreePanel As Panel

    ''' <summary>
    ''' 在表格左边显示表 t 的筛选树和（或）加载树；都不显示时隐藏面板
    ''' </summary>
    Friend Sub ShowTrees(ByVal t As Table, ByVal filterTree As Boolean, ByVal loadTree As Boolean)
        ' A tree is shown only when it is requested and the table has columns for it.
        filterTree = filterTree AndAlso t.TreeColumns(t.FilterTreeColumns).Count > 0
        loadTree = loadTree AndAlso t.TreeColumns(t.LoadTreeColumns).Count > 0
        If TreePanel Is Nothing Then
            ' The panel is created lazily, so nothing is added until a tree is first needed.
            If Not filterTree AndAlso Not loadTree Then Exit Sub
            TreePanel = New Panel With {.Name = "TreePanel", .Dock = DockStyle.Left, .Width = 200}
            Controls.Add(TreePanel)
            ' The panel goes just after the grid in the Controls order, which sets the order in
            ' which docked controls claim space.
            Controls.SetChildIndex(TreePanel, Controls.GetChildIndex(Grid) + 1)
        End If
        ' Disposing a control removes it from the panel, so the list is copied first.
        For Each c As Control In TreePanel.Controls.Cast(Of Control).ToList
            c.Dispose()
        Next
        If filterTree Then TreePanel.Controls.Add(New FilterTree(t) With {.Name = "FilterTree", .Dock = DockStyle.Fill})
        ' With both trees, the load tree takes the top half, e.g. 300 of a 600-pixel panel, and
        ' the filter tree fills the rest. Alone, it fills the panel.
        If loadTree Then TreePanel.Controls.Add(New LoadTree(t) With {.Name = "LoadTree", .Dock = If(filterTree, DockStyle.Top, DockStyle.Fill), .Height = TreePanel.Height \ 2})
        TreePanel.Visible = filterTree OrElse loadTree
    End Sub
End Class
