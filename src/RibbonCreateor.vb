Option Explicit On
Option Strict On
Option Infer Off
Imports C1.Win.C1Command
Imports C1.Win.C1Ribbon
''' <summary>
''' 建立主窗口的功能区：应用程序按钮和菜单、快速访问工具栏、配置工具栏、各功能区及其按钮，以及放置右键菜单的HolderBar
''' </summary>
Public Class RibbonCreateor
    Private HolderBar As C1CommandHolder

    ''' <summary>
    ''' 主窗口的功能区
    ''' </summary>
    Friend Ribbon As C1Ribbon

    Friend Sub New(ByVal form As MainForm)
        HolderBar = New C1CommandHolder
        FriendProperties.C1ContextMenus.Clear()
        Ribbon = New C1Ribbon With {.Name = "Ribbon", .Dock = DockStyle.Top, .Height = 100}

        '数据：当前表的数据命令
        Dim tabData As C1.Win.C1Ribbon.RibbonTab = AddTab("数据")

        '表：表、列、关系和视图
        Dim tabTable As C1.Win.C1Ribbon.RibbonTab = AddTab("表")
        AddButton(AddGroup(tabTable, "显示"), "显示主表", AddressOf btnShowMainTable_Click)
        Dim tableGroup As RibbonItemCollection = AddGroup(tabTable, "表")
        AddButton(tableGroup, "新建表", AddressOf btnNewTable_Click)
        AddButton(tableGroup, "重命名表", AddressOf btnRenameTable_Click)
        AddButton(tableGroup, "复制表", AddressOf btnCopyTable_Click)
        AddButton(tableGroup, "删除表", AddressOf btnDeleteTable_Click)
        AddButton(AddGroup(tabTable, "关系"), "表间关系", AddressOf btnRelations_Click)
        AddButton(tableGroup, "表属性", AddressOf btnTableProperty_Click)
        AddButton(tableGroup, "停靠设置", AddressOf btnDockSetting_Click)
        AddButton(tableGroup, "初始化", AddressOf btnInitialize_Click)
        AddButton(tableGroup, "移动数据库", AddressOf btnMoveDataBase_Click)
        Dim viewGroup As RibbonItemCollection = AddGroup(tabTable, "视图")
        AddButton(viewGroup, "保存视图", AddressOf btnSaveView_Click)
        AddButton(viewGroup, "视图列表", AddressOf btnViewList_Click)
        Dim treeGroup As RibbonItemCollection = AddGroup(tabTable, "树")
        AddButton(treeGroup, "筛选树", AddressOf btnFilterTree_Click)
        AddButton(treeGroup, "加载树", AddressOf btnLoadTree_Click)
        Dim colGroup As RibbonItemCollection = AddGroup(tabTable, "列")
        AddButton(colGroup, "增加列", AddressOf btnAddColumn_Click)
        AddButton(colGroup, "增加表达式列", AddressOf btnAddExpressionColumn_Click)
        AddButton(colGroup, "修改列", AddressOf btnModifyColumn_Click)
        AddButton(colGroup, "删除列", AddressOf btnDeleteColumn_Click)

        '导入导出
        Dim tabImport As C1.Win.C1Ribbon.RibbonTab = AddTab("导入导出")

        '项目：项目、用户和代码
        Dim tabProject As C1.Win.C1Ribbon.RibbonTab = AddTab("项目")
        AddButton(AddGroup(tabProject, "帮助"), "主页", AddressOf btnHomePage_Click)

        '设计：窗口和功能区设计
        Dim tabDesign As C1.Win.C1Ribbon.RibbonTab = AddTab("设计")

        '报表：报表、打印和图表
        Dim tabReport As C1.Win.C1Ribbon.RibbonTab = AddTab("报表")


        '应用程序按钮打开应用程序菜单
        FriendProperties.EvviviaButton = New C1.Win.C1Ribbon.RibbonButton With {.Name = "EvviviaButton", .Text = "Evvivia"}
        AddHandler FriendProperties.EvviviaButton.Click, AddressOf EvviviaButton_Click
        AddButton(Ribbon.ApplicationMenu.Items, "保存", AddressOf btnSave_Click)
        Dim header As New ToolStrip With {.Name = "ApplicationBar", .GripStyle = ToolStripGripStyle.Hidden}
        header.Items.Add(FriendProperties.EvviviaButton)
        Ribbon.Qat.GripStyle = ToolStripGripStyle.Hidden
        Ribbon.ConfigToolBar.GripStyle = ToolStripGripStyle.Hidden

        '后加入的控件先停靠，依次为：应用程序按钮、快速访问工具栏、功能区、配置工具栏，其下是表页
        form.Controls.Add(Ribbon.ConfigToolBar)
        form.Controls.Add(Ribbon)
        form.Controls.Add(Ribbon.Qat)
        form.Controls.Add(header)

        '脚本使用的菜单对象包装这个功能区
        form.Grid.ApplicationMenu.Menu = Ribbon.ApplicationMenu
        form.Grid.Qat.Bar = Ribbon.Qat
        form.Grid.ConfigBar.Bar = Ribbon.ConfigToolBar
        GlobalProperties.RibbonTabs.ribbonTabs = Ribbon.Tabs
    End Sub

    Private Function AddTab(ByVal text As String) As C1.Win.C1Ribbon.RibbonTab
        Dim tab As New C1.Win.C1Ribbon.RibbonTab With {.Name = text, .Text = text}
        Ribbon.Tabs.Add(tab)
        Return tab
    End Function

    Private Shared Function AddGroup(ByVal tab As C1.Win.C1Ribbon.RibbonTab, ByVal text As String) As RibbonItemCollection
        Dim group As New C1.Win.C1Ribbon.RibbonGroup With {.Name = text, .Text = text}
        tab.Groups.Add(group)
        Return group.Items
    End Function

    Private Shared Sub AddButton(ByVal items As RibbonItemCollection, ByVal text As String, ByVal handler As EventHandler)
        Dim button As New C1.Win.C1Ribbon.RibbonButton With {.Name = text, .Text = text}
        AddHandler button.Click, handler
        items.Add(button)
    End Sub

#Region "数据"
#End Region

#Region "表"
    Private Sub btnMoveDataBase_Click(ByVal sender As Object, ByVal e As EventArgs)
        If String.IsNullOrEmpty(GlobalProperties.ProjectFile) Then Exit Sub
        Using f As New frmMoveDataBase : f.ShowDialog(MainForm.Instance) : End Using
    End Sub

    ''' <summary>
    ''' 选择当前表筛选树的各级列，并在表格左边打开筛选树
    ''' </summary>
    Private Sub btnFilterTree_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim t As Table = GlobalProperties.CurrentTable
        If t Is Nothing Then Exit Sub
        Using f As New frmSelectField(t.BaseTable)
            f.Fields = t.FilterTreeColumns
            If f.ShowDialog(MainForm.Instance) <> DialogResult.OK Then Exit Sub
            t.FilterTreeColumns = f.Fields
        End Using
        ProjectFunction.SaveSheet(t, t._displayName & ProjectFunction.DockSettingsSuffix)
        MainForm.Instance.ShowTrees(t, True, False)
    End Sub

    ''' <summary>
    ''' 选择当前表加载树的各级列，并在表格左边打开加载树
    ''' </summary>
    Private Sub btnLoadTree_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim t As Table = GlobalProperties.CurrentTable
        If t Is Nothing Then Exit Sub
        Using f As New frmSelectField(t.BaseTable)
            f.Fields = t.LoadTreeColumns
            If f.ShowDialog(MainForm.Instance) <> DialogResult.OK Then Exit Sub
            t.LoadTreeColumns = f.Fields
        End Using
        ProjectFunction.SaveSheet(t, t._displayName & ProjectFunction.DockSettingsSuffix)
        MainForm.Instance.ShowTrees(t, False, True)
    End Sub

    Private Sub btnInitialize_Click(ByVal sender As Object, ByVal e As EventArgs)
        If GlobalProperties.DataTables Is Nothing Then Exit Sub
        Using f As New frmInitialize : f.ShowDialog(MainForm.Instance) : End Using
    End Sub

    Private Sub btnSaveView_Click(ByVal sender As Object, ByVal e As EventArgs)
        If GlobalProperties.CurrentTable Is Nothing Then Exit Sub
        Using f As New frmSaveTableView(GlobalProperties.CurrentTable) : f.ShowDialog(MainForm.Instance) : End Using
    End Sub

    Private Sub btnViewList_Click(ByVal sender As Object, ByVal e As EventArgs)
        If GlobalProperties.CurrentTable Is Nothing Then Exit Sub
        Using f As New frmTableViewList(GlobalProperties.CurrentTable) : f.ShowDialog(MainForm.Instance) : End Using
    End Sub

    Private Sub btnDockSetting_Click(ByVal sender As Object, ByVal e As EventArgs)
        If GlobalProperties.CurrentTable Is Nothing Then Exit Sub
        Using f As New frmDockSeting(GlobalProperties.CurrentTable) : f.ShowDialog(MainForm.Instance) : End Using
    End Sub

    Private Sub btnTableProperty_Click(ByVal sender As Object, ByVal e As EventArgs)
        If GlobalProperties.CurrentTable Is Nothing Then Exit Sub
        Using f As New frmDataTableProperty : f.ShowDialog(MainForm.Instance) : End Using
    End Sub

    Private Sub btnRelations_Click(ByVal sender As Object, ByVal e As EventArgs)
        If GlobalProperties.Relations Is Nothing Then Exit Sub
        Using f As New frmDataRelationList : f.ShowDialog(MainForm.Instance) : End Using
    End Sub

    Private Sub btnNewTable_Click(ByVal sender As Object, ByVal e As EventArgs)
        RenameTable(True)
    End Sub

    Private Sub btnRenameTable_Click(ByVal sender As Object, ByVal e As EventArgs)
        If GlobalProperties.CurrentTable IsNot Nothing Then RenameTable(False)
    End Sub

    ''' <summary>
    ''' 新建表或重命名当前表；项目中已有的表名不能再用
    ''' </summary>
    Private Shared Sub RenameTable(ByVal isNew As Boolean)
        If FriendProperties.DbDataset Is Nothing Then Exit Sub
        Using f As New frmRenameTable
            f._IsNew = isNew
            f.ExistTableNames = FriendProperties.DbDataset.Tables.Cast(Of System.Data.DataTable).Select(Function(t) t.TableName).ToList
            f.ShowDialog(MainForm.Instance)
        End Using
    End Sub

    Private Sub btnCopyTable_Click(ByVal sender As Object, ByVal e As EventArgs)
        If GlobalProperties.CurrentTable Is Nothing Then Exit Sub
        Using f As New frmCopyTable : f.ShowDialog(MainForm.Instance) : End Using
    End Sub

    ''' <summary>
    ''' 删除当前表及其页面；有关系的表要先删除关系
    ''' </summary>
    Private Sub btnDeleteTable_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim t As Table = GlobalProperties.CurrentTable
        If t Is Nothing Then Exit Sub
        If Not MainForm.Instance.RemoveTable(t) Then MessageBox.Show(MainForm.Instance, "表 " & t._displayName & " 用于关系，请先删除它的关系。", "删除表")
    End Sub

    Private Sub btnAddColumn_Click(ByVal sender As Object, ByVal e As EventArgs)
        If GlobalProperties.CurrentTable Is Nothing Then Exit Sub
        Using f As New frmAddDataColumn : f.ShowDialog(MainForm.Instance) : End Using
    End Sub

    Private Sub btnAddExpressionColumn_Click(ByVal sender As Object, ByVal e As EventArgs)
        If GlobalProperties.CurrentTable Is Nothing Then Exit Sub
        Using f As New frmAddExpressionColumn : f.ShowDialog(MainForm.Instance) : End Using
    End Sub

    Private Sub btnModifyColumn_Click(ByVal sender As Object, ByVal e As EventArgs)
        If GlobalProperties.CurrentTable Is Nothing OrElse GlobalProperties.CurrentTable.CurrentColName Is Nothing Then Exit Sub
        Using f As New frmModiDataColumn : f.ShowDialog(MainForm.Instance) : End Using
    End Sub

    ''' <summary>
    ''' 删除当前表的当前列；用于关系、约束或表达式的列不能删除
    ''' </summary>
    Private Sub btnDeleteColumn_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim t As Table = GlobalProperties.CurrentTable
        If t Is Nothing OrElse t.CurrentColName Is Nothing Then Exit Sub
        Try
            t.BaseTable.Columns.Remove(t.CurrentColName)
        Catch ex As ArgumentException
            MessageBox.Show(MainForm.Instance, ex.Message, "删除列")
            Exit Sub
        End Try
        t.ColumnsChanged()
    End Sub
#End Region

#Region "导入导出"
#End Region

#Region "项目"
#End Region

#Region "设计"
#End Region

#Region "报表"
#End Region

    Private Sub EvviviaButton_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim button As ToolStripItem = FriendProperties.EvviviaButton
        Ribbon.ApplicationMenu.DropDown.Show(button.Owner, button.Bounds.Left, button.Bounds.Bottom)
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs)
        MainForm.Instance.Grid.EndEdit()
        ProjectFunction.SaveProject()
    End Sub

    Private Sub btnHomePage_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        OtherFunction.OpenHomePage()
    End Sub

    Private Sub btnShowMainTable_Click(ByVal _sender As Object, ByVal _e As EventArgs)
        ' GlobalProperties.MainTable must already be set when this button is clicked.
        GlobalProperties.MainTable.Show()
    End Sub
End Class
