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

    ''' <summary>
    ''' Builds every built-in tab in the order Data, Table, Import/Export, Project, Design, Report,
    ''' since AddTab appends each one. It then sets up the application button and menu, docks the
    ''' bars on the form, and hands them to the script wrappers. It also captures DesignTab,
    ''' ProjectTab, CodeGroup, ProjectItems, DevelopButtons, WindowGroup and RunGroup. ShowDevelop,
    ''' ShowWindows and btnNewWindow_Click use those later, so they only work after this constructor
    ''' has run.
    ''' </summary>
    Friend Sub New(ByVal form As MainForm)
        HolderBar = New C1CommandHolder
        ' The shared context-menu dictionary is emptied here so menus left from an earlier ribbon
        ' are gone; ShowProjectRibbon fills it again from the project's design.
        FriendProperties.C1ContextMenus.Clear()
        Ribbon = New C1Ribbon With {.Name = "Ribbon", .Dock = DockStyle.Top, .Height = 100}

        '数据：当前表的数据命令
        Dim tabData As C1.Win.C1Ribbon.RibbonTab = AddTab("数据")
        ' g is reused for each group of the Data tab: every AddGroup call appends a new group to
        ' the tab and returns that group's item collection, so the buttons that follow land in it.
        Dim g As RibbonItemCollection = AddGroup(tabData, "筛选")
        ' These handlers ignore sender and e and call the Syscmd.Filter commands directly, whereas
        ' the 条件筛选 buttons below go through OpenColumnFilter and the other dialog handlers.
        AddButton(g, "开头是", Sub(sender, e) Syscmd.Filter.StartsWith())
        AddButton(g, "开头不是", Sub(sender, e) Syscmd.Filter.NotStartsWith())
        AddButton(g, "结尾是", Sub(sender, e) Syscmd.Filter.EndsWith())
        AddButton(g, "结尾不是", Sub(sender, e) Syscmd.Filter.NotEndsWith())
        AddButton(g, "包含", Sub(sender, e) Syscmd.Filter.Contains())
        AddButton(g, "不包含", Sub(sender, e) Syscmd.Filter.NotContains())
        AddButton(g, "类似", Sub(sender, e) Syscmd.Filter.[Like]())
        AddButton(g, "唯一值", Sub(sender, e) Syscmd.Filter.HideSameValues())
        AddButton(g, "重复值", Sub(sender, e) Syscmd.Filter.ShowRedundantValues())
        AddButton(g, "空值", Sub(sender, e) Syscmd.Filter.Null())
        AddButton(g, "非空值", Sub(sender, e) Syscmd.Filter.NotNull())
        ' Each handler here picks its dialog from the current column's data type, so the same
        ' button can open a numeric, date or text dialog, or nothing at all.
        g = AddGroup(tabData, "条件筛选")
        AddButton(g, "等于", AddressOf btnEquals_Click)
        AddButton(g, "不等于", AddressOf btnNotEquals_Click)
        AddButton(g, "大于", AddressOf btnGreater_Click)
        AddButton(g, "不大于", AddressOf btnNotGreater_Click)
        AddButton(g, "小于", AddressOf btnLess_Click)
        AddButton(g, "不小于", AddressOf btnNotLess_Click)
        AddButton(g, "不类似", AddressOf btnNotLike_Click)
        AddButton(g, "介于", AddressOf btnBetween_Click)
        AddButton(g, "不介于", AddressOf btnNotBetween_Click)
        AddButton(g, "选择筛选", AddressOf btnFilterSelect_Click)
        AddButton(g, "表达式筛选", AddressOf btnFilterExpression_Click)
        AddButton(g, "去除重复值", AddressOf btnGetUnique_Click)
        ' All five buttons go through ShowTotals and share one remembered column choice.
        g = AddGroup(tabData, "统计")
        AddButton(g, "求和", AddressOf btnSum_Click)
        AddButton(g, "平均值", AddressOf btnAverage_Click)
        AddButton(g, "计数", AddressOf btnCount_Click)
        AddButton(g, "最大值", AddressOf btnMax_Click)
        AddButton(g, "最小值", AddressOf btnMin_Click)
        g = AddGroup(tabData, "排序")
        AddButton(g, "升序", Sub(sender, e) Syscmd.Sort.Ascending())
        g = AddGroup(tabData, "编辑")
        AddButton(g, "插入文件", Sub(sender, e) Syscmd.Edit.InsertFile())
        AddButton(g, "查找", AddressOf btnFind_Click)
        AddButton(g, "替换", AddressOf btnReplace_Click)
        AddButton(g, "回收站", AddressOf btnRecycle_Click)
        AddButton(g, "编辑文本", AddressOf btnEditMemo_Click)
        AddButton(g, "附件", AddressOf btnAttachments_Click)
        g = AddGroup(tabData, "格式")
        AddButton(g, "列宽", AddressOf btnColWidth_Click)
        AddButton(g, "行高", AddressOf btnRowHeight_Click)
        AddButton(g, "隐藏列", AddressOf btnHideCol_Click)
        AddButton(g, "取消隐藏列", AddressOf btnUnHideCol_Click)
        AddButton(g, "左对齐", AddressOf btnAlignLeft_Click)
        AddButton(g, "居中", AddressOf btnAlignCenter_Click)
        AddButton(g, "右对齐", AddressOf btnAlignRight_Click)
        g = AddGroup(tabData, "锁定")
        AddButton(g, "锁定行", AddressOf btnLockRow_Click)
        AddButton(g, "锁定列", AddressOf btnLockCol_Click)
        AddButton(g, "锁定表", AddressOf btnLockTable_Click)
        g = AddGroup(tabData, "撤销")
        AddButton(g, "撤销", AddressOf btnUndo_Click)
        AddButton(g, "重做", AddressOf btnRedo_Click)

        '表：表、列、关系和视图
        Dim tabTable As C1.Win.C1Ribbon.RibbonTab = AddTab("表")
        ' A group holding a single button is created inline, since its item collection is not
        ' needed again.
        AddButton(AddGroup(tabTable, "显示"), "显示主表", AddressOf btnShowMainTable_Click)
        Dim tableGroup As RibbonItemCollection = AddGroup(tabTable, "表")
        AddButton(tableGroup, "新建表", AddressOf btnNewTable_Click)
        AddButton(tableGroup, "重命名表", AddressOf btnRenameTable_Click)
        AddButton(tableGroup, "复制表", AddressOf btnCopyTable_Click)
        AddButton(tableGroup, "删除表", AddressOf btnDeleteTable_Click)
        ' The 关系 group is appended to the tab here, after the 表 group. The buttons added next
        ' still go into the 表 group, because tableGroup holds that group's items, not the items of
        ' the last group created.
        AddButton(AddGroup(tabTable, "关系"), "表间关系", AddressOf btnRelations_Click)
        AddButton(tableGroup, "表属性", AddressOf btnTableProperty_Click)
        AddButton(tableGroup, "停靠设置", AddressOf btnDockSetting_Click)
        AddButton(tableGroup, "初始化", AddressOf btnInitialize_Click)
        AddButton(tableGroup, "移动数据库", AddressOf btnMoveDataBase_Click)
        Dim viewGroup As RibbonItemCollection = AddGroup(tabTable, "视图")
        AddButton(viewGroup, "保存视图", AddressOf btnSaveView_Click)
        AddButton(viewGroup, "视图列表", AddressOf btnViewList_Click)
        Dim extendGroup As RibbonItemCollection = AddGroup(tabTable, "扩展")
        ' kind is declared by the For Each, so each lambda captures the value of its own
        ' iteration. Each of the four kinds gets a save button and a list button, giving eight
        ' buttons before 取消小计.
        For Each kind As ExtendTablePropertyTypeEnum In {ExtendTablePropertyTypeEnum.SubtotalMode, ExtendTablePropertyTypeEnum.GroupTable, ExtendTablePropertyTypeEnum.CrossTable, ExtendTablePropertyTypeEnum.JoinTable}
            AddButton(extendGroup, "保存" & Table.ExtendKindCaption(kind), Sub(sender, e) SaveExtendSetting(kind))
            AddButton(extendGroup, Table.ExtendKindCaption(kind) & "列表", Sub(sender, e) ExtendSettingList(kind))
        Next
        AddButton(extendGroup, "取消小计", AddressOf btnCancelSubtotals_Click)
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
        Dim groupImport As RibbonItemCollection = AddGroup(tabImport, "导入")
        AddButton(groupImport, "从文本文件导入", AddressOf btnImportFromText_Click)
        AddButton(groupImport, "从XML文件导入", AddressOf btnImportFromXML_Click)
        AddButton(groupImport, "快速导入", AddressOf btnQuickImport_Click)
        Dim groupMerge As RibbonItemCollection = AddGroup(tabImport, "合并")
        AddButton(groupMerge, "从文本文件合并", AddressOf btnMergeFromText_Click)
        AddButton(groupMerge, "从XML文件合并", AddressOf btnMergeFromXML_Click)
        Dim groupExport As RibbonItemCollection = AddGroup(tabImport, "导出")
        AddButton(groupExport, "导出到文本文件", AddressOf btnExportToText_Click)
        AddButton(groupExport, "导出到XML文件", AddressOf btnExportToXML_Click)
        AddButton(groupExport, "另存为Excel文件", AddressOf btnSaveAsExcel_Click)
        AddButton(groupExport, "快速导出", AddressOf btnQuickExport_Click)
        Dim groupOuter As RibbonItemCollection = AddGroup(tabImport, "外部数据")
        AddButton(groupOuter, "从外部数据源导入", AddressOf btnImport_Click)
        AddButton(groupOuter, "从外部数据源合并", AddressOf btnMerge_Click)
        AddButton(groupOuter, "外部数据源", AddressOf btnOuterDataSources_Click)
        AddButton(groupOuter, "外部表", AddressOf btnOuterTables_Click)
        AddButton(groupOuter, "查询", AddressOf btnQueries_Click)
        AddButton(groupOuter, "执行SQL语句", AddressOf btnExcuteSQL_Click)

        '项目：项目、用户和代码
        Dim tabProject As C1.Win.C1Ribbon.RibbonTab = AddTab("项目")
        Dim groupProject As RibbonItemCollection = AddGroup(tabProject, "项目")
        AddButton(groupProject, "新建项目", AddressOf btnNewProject_Click)
        AddButton(groupProject, "项目属性", AddressOf btnProjectProperty_Click)
        AddButton(groupProject, "表格外观", AddressOf btnLookAndFeel_Click)
        AddButton(groupProject, "自定义样式", AddressOf btnUserStyle_Click)
        AddButton(groupProject, "发布", AddressOf btnPublish_Click)
        Dim groupCode As RibbonItemCollection = AddGroup(tabProject, "代码")
        AddButton(groupCode, "自定义函数", AddressOf btnUserFunctions_Click)
        AddButton(groupCode, "代码片段", AddressOf btnCodeManager_Click)
        ' Both export commands are skipped while no project file is open.
        AddButton(groupCode, "导出结构", Sub(sender, e) If GlobalProperties.ProjectFile IsNot Nothing Then GlobalProperties.ExportStructure())
        AddButton(groupCode, "导出代码", Sub(sender, e) If GlobalProperties.ProjectFile IsNot Nothing Then GlobalProperties.ExportEventCode())
        AddButton(AddGroup(tabProject, "帮助"), "主页", AddressOf btnHomePage_Click)
        AddButton(AddGroup(tabProject, "用户"), "用户管理", AddressOf btnUsers_Click)
        ' These references are kept for ShowDevelop, which removes and re-inserts these parts of
        ' the Project tab.
        ProjectTab = tabProject
        ProjectItems = groupProject
        ' groupProject holds 新建项目, 项目属性, 表格外观, 自定义样式 and 发布. Skip(1) leaves the last four, and
        ' ToArray takes a copy so the array still holds them after ShowDevelop removes them from
        ' the group.
        DevelopButtons = groupProject.Skip(1).ToArray()
        ' The lookup works because AddGroup sets each group's Name to its caption.
        CodeGroup = tabProject.Groups("代码")

        '设计：窗口和功能区设计
        Dim tabDesign As C1.Win.C1Ribbon.RibbonTab = AddTab("设计")
        DesignTab = tabDesign
        ' WindowGroup starts with three fixed buttons. ShowWindows keeps exactly the first three
        ' and removes the rest, so adding a fixed button here means changing that count too.
        WindowGroup = AddGroup(tabDesign, "窗口")
        AddButton(WindowGroup, "新建窗口", AddressOf btnNewWindow_Click)
        AddButton(WindowGroup, "编辑节点", AddressOf btnEditNodes_Click)
        AddButton(WindowGroup, "节点文件", AddressOf btnNodeFile_Click)
        ' RunGroup starts empty and is filled only by ShowWindows and btnNewWindow_Click, with one
        ' button per window design.
        RunGroup = AddGroup(tabDesign, "运行")
        AddButton(AddGroup(tabDesign, "功能区"), "功能区设计", AddressOf btnRibbonDesigner_Click)

        '报表：报表、打印和图表
        Dim tabReport As C1.Win.C1Ribbon.RibbonTab = AddTab("报表")
        AddButton(AddGroup(tabReport, "报表"), "Excel报表", AddressOf btnExcelReport_Click)
        AddButton(AddGroup(tabReport, "打印"), "打印", AddressOf btnPrint_Click)
        AddButton(AddGroup(tabReport, "图表"), "图表", AddressOf btnBuildChart_Click)


        '应用程序按钮打开应用程序菜单
        FriendProperties.EvviviaButton = New C1.Win.C1Ribbon.RibbonButton With {.Name = "EvviviaButton", .Text = "Evvivia"}
        AddHandler FriendProperties.EvviviaButton.Click, AddressOf EvviviaButton_Click
        ' Save is the only built-in item in the application menu. It has no DataRow Tag, so
        ' ShowProjectRibbon never removes it when it clears designed items.
        AddButton(Ribbon.ApplicationMenu.Items, "保存", AddressOf btnSave_Click)
        ' The application button and the 文件 menu share this ToolStrip.
        Dim header As New ToolStrip With {.Name = "ApplicationBar", .GripStyle = ToolStripGripStyle.Hidden}
        header.Items.Add(FriendProperties.EvviviaButton)
        Ribbon.ApplicationMenu.Text = "文件"
        header.Items.Add(Ribbon.ApplicationMenu)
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
        ' The Tabs collection object itself is handed over, so tabs that ShowProjectRibbon adds or
        ' removes later are seen through it too.
        GlobalProperties.RibbonTabs.ribbonTabs = Ribbon.Tabs
    End Sub

    ''' <summary>
    ''' Name and Text are both the caption, and the tab is appended, so tab order follows the order
    ''' of AddTab calls.
    ''' </summary>
    Private Function AddTab(ByVal text As String) As C1.Win.C1Ribbon.RibbonTab
        Dim tab As New C1.Win.C1Ribbon.RibbonTab With {.Name = text, .Text = text}
        Ribbon.Tabs.Add(tab)
        Return tab
    End Function

    ''' <summary>
    ''' Returns the group's Items rather than the group, so callers can add buttons straight away. A
    ''' Name equal to the caption is what the Groups("代码") lookup relies on.
    ''' </summary>
    Private Shared Function AddGroup(ByVal tab As C1.Win.C1Ribbon.RibbonTab, ByVal text As String) As RibbonItemCollection
        Dim group As New C1.Win.C1Ribbon.RibbonGroup With {.Name = text, .Text = text}
        tab.Groups.Add(group)
        Return group.Items
    End Function

    ''' <summary>
    ''' The button's Text is also its Name. btnOpenWindow_Click and btnRunWindow_Click find their
    ''' window from this Text, so window buttons must carry the window's exact name.
    ''' </summary>
    Private Shared Sub AddButton(ByVal items As RibbonItemCollection, ByVal text As String, ByVal handler As EventHandler)
        Dim button As New C1.Win.C1Ribbon.RibbonButton With {.Name = text, .Text = text}
        AddHandler button.Click, handler
        items.Add(button)
    End Sub

#Region "数据"
    ''' <summary>
    ''' The three arguments are the text, numeric and date mode names, in that order.
    ''' </summary>
    Private Sub btnEquals_Click(ByVal sender As Object, ByVal e As EventArgs)
        OpenColumnFilter("等于", "等于", "等于")
    End Sub

    Private Sub btnNotEquals_Click(ByVal sender As Object, ByVal e As EventArgs)
        OpenColumnFilter("不等于", "不等于", "不等于")
    End Sub

    ''' <summary>
    ''' Nothing for the text mode means a text column opens no dialog; a date column gets the
    ''' matching 晚于 mode instead of 大于.
    ''' </summary>
    Private Sub btnGreater_Click(ByVal sender As Object, ByVal e As EventArgs)
        OpenColumnFilter(Nothing, "大于", "晚于")
    End Sub

    Private Sub btnNotGreater_Click(ByVal sender As Object, ByVal e As EventArgs)
        OpenColumnFilter(Nothing, "不大于", "不晚于")
    End Sub

    Private Sub btnLess_Click(ByVal sender As Object, ByVal e As EventArgs)
        OpenColumnFilter(Nothing, "小于", "早于")
    End Sub

    Private Sub btnNotLess_Click(ByVal sender As Object, ByVal e As EventArgs)
        OpenColumnFilter(Nothing, "不小于", "不早于")
    End Sub

    ''' <summary>
    ''' Only text columns have a 不类似 mode, so numeric and date columns do nothing.
    ''' </summary>
    Private Sub btnNotLike_Click(ByVal sender As Object, ByVal e As EventArgs)
        OpenColumnFilter("不类似", Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' 按当前列的类型打开筛选窗口：文本列以 stringMode，数值列以 numericMode，日期列以 dateMode 为筛选方式；
    ''' 该类型没有这种方式（Nothing）时什么也不做
    ''' </summary>
    Private Shared Sub OpenColumnFilter(ByVal stringMode As String, ByVal numericMode As String, ByVal dateMode As String)
        Dim table As Table = GlobalProperties.CurrentTable
        ' Without a current table or current column there is nothing to filter.
        If table Is Nothing OrElse table.CurrentCol Is Nothing Then Exit Sub
        Dim col As Col = table.CurrentCol
        Dim f As Form = Nothing
        ' Any data type other than the ones listed leaves f as Nothing, and ShowDataDialog then
        ' does nothing.
        Select Case col.DataType
            Case ColumnDataType.Integer, ColumnDataType.Numeric, ColumnDataType.Currency
                ' Enum.Parse turns the mode name into the dialog's enum member by name. Every mode
                ' string passed to OpenColumnFilter must therefore match a member name exactly, or
                ' Parse throws ArgumentException.
                If numericMode IsNot Nothing Then f = New frmFilterNumeric(table, col, CType([Enum].Parse(GetType(frmFilterNumeric.FilterModeEnum), numericMode), frmFilterNumeric.FilterModeEnum))
            Case ColumnDataType.ShortDate, ColumnDataType.LongDate
                If dateMode IsNot Nothing Then f = New frmFilterDate(table, col, CType([Enum].Parse(GetType(frmFilterDate.FilterModeEnum), dateMode), frmFilterDate.FilterModeEnum))
            Case ColumnDataType.String
                If stringMode IsNot Nothing Then f = New frmFilterString(table, col, CType([Enum].Parse(GetType(frmFilterString.FilterModeEnum), stringMode), frmFilterString.FilterModeEnum))
        End Select
        ShowDataDialog(f)
    End Sub

    ''' <summary>
    ''' 以主窗口为父窗口显示对话框 f，关闭后释放；f 为Nothing时什么也不做
    ''' </summary>
    Private Shared Sub ShowDataDialog(ByVal f As Form)
        If f Is Nothing Then Exit Sub
        ' Using disposes f when the modal dialog closes, even if ShowDialog throws.
        Using f
            f.ShowDialog(MainForm.Instance)
        End Using
    End Sub

    ''' <summary>
    ''' 数值列打开介于筛选，日期列打开日期介于筛选
    ''' </summary>
    Private Sub btnBetween_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim table As Table = GlobalProperties.CurrentTable
        If table Is Nothing OrElse table.CurrentCol Is Nothing Then Exit Sub
        ' Text columns fall through and nothing opens.
        Select Case table.CurrentCol.DataType
            Case ColumnDataType.Integer, ColumnDataType.Numeric, ColumnDataType.Currency
                ShowDataDialog(New frmFilterNumericBetween(table, table.CurrentCol, False))
            Case ColumnDataType.ShortDate, ColumnDataType.LongDate
                ShowDataDialog(New frmFilterDateBetween(table, table.CurrentCol))
        End Select
    End Sub

    Private Sub btnNotBetween_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim table As Table = GlobalProperties.CurrentTable
        If table Is Nothing OrElse table.CurrentCol Is Nothing Then Exit Sub
        ' Only numeric columns get a not-between dialog; date and text columns do nothing.
        Select Case table.CurrentCol.DataType
            Case ColumnDataType.Integer, ColumnDataType.Numeric, ColumnDataType.Currency
                ShowDataDialog(New frmFilterNumericBetween(table, table.CurrentCol, True))
        End Select
    End Sub

    Private Sub btnFilterSelect_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim table As Table = GlobalProperties.CurrentTable
        If table Is Nothing OrElse table.CurrentCol Is Nothing Then Exit Sub
        ' Opens for a column of any data type, since frmFilterSelect compares values as text.
        ShowDataDialog(New frmFilterSelect(table, table.CurrentCol))
    End Sub

    Private Sub btnFind_Click(ByVal sender As Object, ByVal e As EventArgs)
        ShowFindReplace(False)
    End Sub

    Private Sub btnReplace_Click(ByVal sender As Object, ByVal e As EventArgs)
        ShowFindReplace(True)
    End Sub

    ''' <summary>
    ''' 为当前表打开查找（isReplace 为 False）或替换窗口，窗口不挡住主窗口的操作
    ''' </summary>
    Private Shared Sub ShowFindReplace(ByVal isReplace As Boolean)
        If GlobalProperties.CurrentTable Is Nothing Then Exit Sub
        Dim f As New frmFindReplace(GlobalProperties.CurrentTable)
        ' The same frmFindReplace class serves both jobs. It is shown modelessly with the main
        ' form as owner, so it is not disposed here.
        f.IsReplaceWindow = isReplace
        f.Show(MainForm.Instance)
    End Sub

    Private Sub btnColWidth_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim table As Table = GlobalProperties.CurrentTable
        ' Unlike row height, column width needs a current column.
        If table Is Nothing OrElse table.CurrentCol Is Nothing Then Exit Sub
        ShowDataDialog(New frmColWidth(table))
    End Sub

    Private Sub btnRowHeight_Click(ByVal sender As Object, ByVal e As EventArgs)
        If GlobalProperties.CurrentTable Is Nothing Then Exit Sub
        ShowDataDialog(New frmRowHeight(GlobalProperties.CurrentTable))
    End Sub

    ''' <summary>
    ''' 在表格中隐藏当前列
    ''' </summary>
    Private Sub btnHideCol_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim table As Table = GlobalProperties.CurrentTable
        ' Works from the grid's CurrentCell rather than table.CurrentCol, and records no undo
        ' step, unlike the lock and align buttons.
        If table Is Nothing OrElse table.Grid.CurrentCell Is Nothing Then Exit Sub
        table.Grid.CurrentCell.OwningColumn.Visible = False
    End Sub

    Private Sub btnUnHideCol_Click(ByVal sender As Object, ByVal e As EventArgs)
        If GlobalProperties.CurrentTable Is Nothing Then Exit Sub
        ShowDataDialog(New frmUnHideCol(GlobalProperties.CurrentTable))
    End Sub

    Private Sub btnUndo_Click(ByVal sender As Object, ByVal e As EventArgs)
        If GlobalProperties.CurrentTable Is Nothing Then Exit Sub
        ' The grid edit is ended first so a value still being typed is settled before the undo
        ' list moves.
        GlobalProperties.CurrentTable.View.EndGridEdit()
        GlobalProperties.CurrentTable.UndoList.Undo()
    End Sub

    Private Sub btnRedo_Click(ByVal sender As Object, ByVal e As EventArgs)
        If GlobalProperties.CurrentTable Is Nothing Then Exit Sub
        ' Same order as undo: end the edit, then step the list.
        GlobalProperties.CurrentTable.View.EndGridEdit()
        GlobalProperties.CurrentTable.UndoList.Redo()
    End Sub

    ''' <summary>
    ''' 锁定选定的行（没有选定时为当前行），第一行已锁定时则解锁（表属性不允许锁定或解锁行时不改）；表中没有锁定列时先加上
    ''' </summary>
    Private Sub btnLockRow_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim table As Table = GlobalProperties.CurrentTable
        If table Is Nothing Then Exit Sub
        Dim rows As List(Of DataRow) = table.SelectedRows()
        ' With no selected or current row there is nothing to change.
        If rows.Count = 0 Then Exit Sub
        ' The lock column is added to BaseTable on first use, before IsRowLocked reads it.
        If Not table.BaseTable.Columns.Contains(SysLockKey) Then table.BaseTable.Columns.Add(SysLockKey, GetType(Boolean))
        ' The first row alone decides the direction. With the first row unlocked and the second
        ' locked, locked becomes True and both rows end up locked.
        Dim locked As Boolean = Not Table.IsRowLocked(rows(0))
        ' Locking checks AllowLockRow and unlocking checks AllowUnLockRow. When the setting that
        ' applies is False, nothing changes and no step is recorded.
        If Not If(locked, table.DataTable.Settings.AllowLockRow, table.DataTable.Settings.AllowUnLockRow) Then Exit Sub
        Dim values As New List(Of Object)
        ' One value per row, all the same, so the two lists passed to LockRowUndo have equal
        ' length.
        For i As Integer = 1 To rows.Count
            values.Add(locked)
        Next
        AddUndoStep(table, New LockRowUndo(rows, values))
    End Sub

    ''' <summary>
    ''' 锁定当前列，已锁定时则解锁
    ''' </summary>
    Private Sub btnLockCol_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim table As Table = GlobalProperties.CurrentTable
        If table Is Nothing OrElse table.CurrentColName Is Nothing Then Exit Sub
        Dim dc As DataCol = table.DataColOf(table.CurrentColName)
        ' A one-item list holding the opposite of the column's current lock state; AddUndoStep
        ' applies it and records it.
        AddUndoStep(table, New LockColUndo(New List(Of DataCol) From {dc}, New List(Of Boolean) From {Not dc.IsLocked}))
    End Sub

    ''' <summary>
    ''' 锁定当前表，已锁定时则解锁
    ''' </summary>
    Private Sub btnLockTable_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim table As Table = GlobalProperties.CurrentTable
        If table Is Nothing Then Exit Sub
        ' The lock state is read from the GlobalProperties.DataTables entry for the base table's
        ' name.
        Dim dt As DataTable = GlobalProperties.DataTables(table.BaseTable.TableName)
        ' Passes the opposite of IsReadOnly, so each click flips the table's state.
        AddUndoStep(table, New LockTableUndo(dt, Not dt.IsReadOnly))
    End Sub

    Private Sub btnAlignLeft_Click(ByVal sender As Object, ByVal e As EventArgs)
        AlignColumns(C1.Win.C1FlexGrid.TextAlignEnum.Left)
    End Sub

    Private Sub btnAlignCenter_Click(ByVal sender As Object, ByVal e As EventArgs)
        AlignColumns(C1.Win.C1FlexGrid.TextAlignEnum.Center)
    End Sub

    Private Sub btnAlignRight_Click(ByVal sender As Object, ByVal e As EventArgs)
        AlignColumns(C1.Win.C1FlexGrid.TextAlignEnum.Right)
    End Sub

    ''' <summary>
    ''' 选定单元格所在的列（没有选定时为当前列）的文字按 align 对齐
    ''' </summary>
    Private Shared Sub AlignColumns(ByVal align As C1.Win.C1FlexGrid.TextAlignEnum)
        Dim table As Table = GlobalProperties.CurrentTable
        If table Is Nothing Then Exit Sub
        ' One alignment per selected column name keeps the two lists the same length for
        ' TextAlignUndo.
        Dim names As List(Of String) = table.SelectedColNames()
        Dim aligns As New List(Of C1.Win.C1FlexGrid.TextAlignEnum)
        For Each name As String In names
            aligns.Add(align)
        Next
        AddUndoStep(table, New TextAlignUndo(table, names, aligns))
    End Sub

    ''' <summary>
    ''' 做一个记下了新状态的步骤（重做它即做），并记入表的撤销列表
    ''' </summary>
    Private Shared Sub AddUndoStep(ByVal table As Table, ByVal [step] As UndoBase)
        ' Redo performs the change, and the step is added only after it has run, so a Redo that
        ' throws leaves the undo list unchanged.
        [step].Redo()
        table.UndoList.Add([step])
    End Sub

    Private Sub btnRecycle_Click(ByVal sender As Object, ByVal e As EventArgs)
        If GlobalProperties.CurrentTable Is Nothing Then Exit Sub
        ShowDataDialog(New frmRecyle(GlobalProperties.CurrentTable))
    End Sub

    '上次统计的列
    Private _totalColumns As String

    Private Sub btnSum_Click(ByVal sender As Object, ByVal e As EventArgs)
        ShowTotals(AggregateEnum.Sum)
    End Sub

    Private Sub btnAverage_Click(ByVal sender As Object, ByVal e As EventArgs)
        ShowTotals(AggregateEnum.Average)
    End Sub

    Private Sub btnCount_Click(ByVal sender As Object, ByVal e As EventArgs)
        ShowTotals(AggregateEnum.Count)
    End Sub

    Private Sub btnMax_Click(ByVal sender As Object, ByVal e As EventArgs)
        ShowTotals(AggregateEnum.Max)
    End Sub

    Private Sub btnMin_Click(ByVal sender As Object, ByVal e As EventArgs)
        ShowTotals(AggregateEnum.Min)
    End Sub

    ''' <summary>
    ''' 选择当前表中按 aggregateType 统计的列，表格在列标题下显示统计值
    ''' </summary>
    Private Sub ShowTotals(ByVal aggregateType As AggregateEnum)
        If GlobalProperties.CurrentTable Is Nothing Then Exit Sub
        ' _totalColumns is passed in as the preselection and replaced only on OK, so Cancel keeps
        ' the last choice. Being one field, it serves all five aggregates and whichever table is
        ' current.
        Using f As New frmSelectTotalColumns(GlobalProperties.CurrentTable, aggregateType, _totalColumns)
            If f.ShowDialog(MainForm.Instance) = DialogResult.OK Then _totalColumns = f.Values
        End Using
    End Sub

    Private Sub btnGetUnique_Click(ByVal sender As Object, ByVal e As EventArgs)
        If GlobalProperties.CurrentTable Is Nothing Then Exit Sub
        ShowDataDialog(New frmGetUnique(GlobalProperties.CurrentTable))
    End Sub

    ''' <summary>
    ''' 在 frmEditMemo 中编辑当前单元格的文字，确定后写回，可以撤销
    ''' </summary>
    Private Sub btnEditMemo_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim table As Table = GlobalProperties.CurrentTable
        If table Is Nothing OrElse table.CurrentColName Is Nothing Then Exit Sub
        ' Current must be a DataRowView so the cell can be read and written through drv; anything
        ' else ends the handler.
        Dim drv As DataRowView = TryCast(table.View.Current, DataRowView)
        If drv Is Nothing Then Exit Sub
        ' The grid edit is ended first so the text box receives the committed cell value.
        table.Grid.EndEdit()
        Using f As New frmEditMemo
            ' These DialogResult settings let either button close the modal form with that result.
            f.Button1.DialogResult = DialogResult.OK
            f.Button2.DialogResult = DialogResult.Cancel
            ' Convert.ToString turns DBNull into an empty string.
            f.TextBox1.Text = Convert.ToString(drv(table.CurrentColName))
            If f.ShowDialog(MainForm.Instance) <> DialogResult.OK Then Exit Sub
            ' The undo step is built before the write, while the cell still has its old value.
            ' Changed is checked afterwards, so confirming the same text adds no step.
            Dim undo As New CellUndo(table, drv.Row, table.CurrentColName)
            ' An empty text box stores DBNull rather than an empty string; CObj gives both
            ' branches the type Object under Option Strict.
            drv.Row(table.CurrentColName) = If(f.TextBox1.Text = "", CObj(DBNull.Value), f.TextBox1.Text)
            If undo.Changed Then table.UndoList.Add(undo)
        End Using
    End Sub

    ''' <summary>
    ''' 图片列或文件列的当前单元格，在 frmPictureViewer 中显示和管理附件
    ''' </summary>
    Private Sub btnAttachments_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim table As Table = GlobalProperties.CurrentTable
        If table Is Nothing OrElse table.CurrentColName Is Nothing OrElse table.View.Current Is Nothing Then Exit Sub
        Dim dc As DataCol = table.DataColOf(table.CurrentColName)
        ' Columns without a DataCol, or with no attachment kind, open nothing.
        If dc Is Nothing OrElse dc.AttachKind = ExtendColumnTypeEnum.None Then Exit Sub
        ShowDataDialog(New frmPictureViewer(table, table.CurrentColName))
    End Sub

    Private Sub btnFilterExpression_Click(ByVal sender As Object, ByVal e As EventArgs)
        If GlobalProperties.CurrentTable Is Nothing Then Exit Sub
        ShowDataDialog(New frmFilterExpression(GlobalProperties.CurrentTable))
    End Sub
#End Region

#Region "表"
    Private Sub btnMoveDataBase_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Needs an open project file.
        If String.IsNullOrEmpty(GlobalProperties.ProjectFile) Then Exit Sub
        Using f As New frmMoveDataBase : f.ShowDialog(MainForm.Instance) : End Using
    End Sub

    Private Sub btnFilterTree_Click(ByVal sender As Object, ByVal e As EventArgs)
        ChooseTreeColumns(False)
    End Sub

    Private Sub btnLoadTree_Click(ByVal sender As Object, ByVal e As EventArgs)
        ChooseTreeColumns(True)
    End Sub

    ''' <summary>
    ''' 选择当前表筛选树（load 为 True 时加载树）的各级列，并在表格左边打开该树
    ''' </summary>
    Private Sub ChooseTreeColumns(ByVal load As Boolean)
        Dim t As Table = GlobalProperties.CurrentTable
        If t Is Nothing Then Exit Sub
        Using f As New frmSelectField(t.BaseTable)
            ' The dialog starts with the tree's current columns, and load chooses which of the two
            ' lists is used.
            f.Fields = If(load, t.LoadTreeColumns, t.FilterTreeColumns)
            ' Cancel leaves before anything is saved or shown; Using still disposes f.
            If f.ShowDialog(MainForm.Instance) <> DialogResult.OK Then Exit Sub
            If load Then t.LoadTreeColumns = f.Fields Else t.FilterTreeColumns = f.Fields
        End Using
        ' The columns are saved under the table's display name plus DockSettingsSuffix, then the
        ' tree is shown. ShowTrees receives Not load and load, so exactly one of its two flags is
        ' True.
        ProjectFunction.SaveSheet(t, t._displayName & ProjectFunction.DockSettingsSuffix)
        MainForm.Instance.ShowTrees(t, Not load, load)
    End Sub

    Private Sub btnInitialize_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Needs loaded data tables.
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

    ''' <summary>
    ''' 保存当前表 kind 类型的扩展设置
    ''' </summary>
    Private Sub SaveExtendSetting(ByVal kind As ExtendTablePropertyTypeEnum)
        If GlobalProperties.CurrentTable Is Nothing Then Exit Sub
        Using f As New frmSaveExtendTableSetting(GlobalProperties.CurrentTable, kind) : f.ShowDialog(MainForm.Instance) : End Using
    End Sub

    ''' <summary>
    ''' 列出当前表 kind 类型的扩展设置：重命名、删除、应用
    ''' </summary>
    Private Sub ExtendSettingList(ByVal kind As ExtendTablePropertyTypeEnum)
        If GlobalProperties.CurrentTable Is Nothing Then Exit Sub
        Using f As New frmExtendTableSettingList(GlobalProperties.CurrentTable, kind) : f.ShowDialog(MainForm.Instance) : End Using
    End Sub

    Private Sub btnCancelSubtotals_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Does nothing without a current table.
        If GlobalProperties.CurrentTable IsNot Nothing Then GlobalProperties.CurrentTable.CancelSubtotals()
    End Sub

    Private Sub btnDockSetting_Click(ByVal sender As Object, ByVal e As EventArgs)
        If GlobalProperties.CurrentTable Is Nothing Then Exit Sub
        Using f As New frmDockSeting(GlobalProperties.CurrentTable) : f.ShowDialog(MainForm.Instance) : End Using
    End Sub

    Private Sub btnTableProperty_Click(ByVal sender As Object, ByVal e As EventArgs)
        If GlobalProperties.CurrentTable Is Nothing Then Exit Sub
        ' Needs a current table, although none is passed to the dialog.
        Using f As New frmDataTableProperty : f.ShowDialog(MainForm.Instance) : End Using
    End Sub

    Private Sub btnRelations_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Needs a loaded relation collection.
        If GlobalProperties.Relations Is Nothing Then Exit Sub
        Using f As New frmDataRelationList : f.ShowDialog(MainForm.Instance) : End Using
    End Sub

    Private Sub btnNewTable_Click(ByVal sender As Object, ByVal e As EventArgs)
        RenameTable(True)
    End Sub

    Private Sub btnRenameTable_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' A new table needs no current table; renaming does.
        If GlobalProperties.CurrentTable IsNot Nothing Then RenameTable(False)
    End Sub

    ''' <summary>
    ''' 新建表或重命名当前表；项目中已有的表名不能再用
    ''' </summary>
    Private Shared Sub RenameTable(ByVal isNew As Boolean)
        If FriendProperties.DbDataset Is Nothing Then Exit Sub
        Using f As New frmRenameTable
            f._IsNew = isNew
            ' The names are copied into a list now, from every table in DbDataset.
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
        ' A False result from RemoveTable is reported as the table being used by a relation.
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
            ' DataColumnCollection.Remove throws ArgumentException when the column cannot be
            ' removed. Its message is shown and ColumnsChanged is skipped.
            t.BaseTable.Columns.Remove(t.CurrentColName)
        Catch ex As ArgumentException
            MessageBox.Show(MainForm.Instance, ex.Message, "删除列")
            Exit Sub
        End Try
        ' Called only after a successful removal, so the table is told about the new column set.
        t.ColumnsChanged()
    End Sub
#End Region

#Region "导入导出"
    Private Sub btnImportFromText_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Importing needs no current table, while the merge and export handlers below do.
        Using f As New frmImportFromText
            f.ShowDialog(MainForm.Instance)
        End Using
    End Sub

    Private Sub btnMergeFromText_Click(ByVal sender As Object, ByVal e As EventArgs)
        If GlobalProperties.CurrentTable Is Nothing Then Exit Sub
        Using f As New frmMergeFromText
            f.ShowDialog(MainForm.Instance)
        End Using
    End Sub

    Private Sub btnExportToText_Click(ByVal sender As Object, ByVal e As EventArgs)
        If GlobalProperties.CurrentTable Is Nothing Then Exit Sub
        Using f As New frmExportToText
            f.ShowDialog(MainForm.Instance)
        End Using
    End Sub

    Private Sub btnImportFromXML_Click(ByVal sender As Object, ByVal e As EventArgs)
        Using f As New frmImportFromXML
            f.ShowDialog(MainForm.Instance)
        End Using
    End Sub

    Private Sub btnMergeFromXML_Click(ByVal sender As Object, ByVal e As EventArgs)
        If GlobalProperties.CurrentTable Is Nothing Then Exit Sub
        Using f As New frmMergeFromXML
            f.ShowDialog(MainForm.Instance)
        End Using
    End Sub

    Private Sub btnExportToXML_Click(ByVal sender As Object, ByVal e As EventArgs)
        If GlobalProperties.CurrentTable Is Nothing Then Exit Sub
        Using f As New frmExportToXML
            f.ShowDialog(MainForm.Instance)
        End Using
    End Sub

    ''' <summary>
    ''' 选择快速导出的文件，再选择其中的表和列导入
    ''' </summary>
    Private Sub btnQuickImport_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim importer As Importer
        ' The filter offers XML files first, with all files as the other choice.
        Using dlg As New OpenFileDialog With {.Filter = "XML文件(*.xml)|*.xml|所有文件(*.*)|*.*"}
            If dlg.ShowDialog(MainForm.Instance) <> DialogResult.OK Then Exit Sub
            Try
                ' The When clause shows a message only for XML, I/O, data, format, overflow and
                ' argument errors; any other exception propagates.
                importer = New Importer(dlg.FileName)
            Catch ex As Exception When TypeOf ex Is Xml.XmlException OrElse TypeOf ex Is IO.IOException OrElse TypeOf ex Is DataException OrElse TypeOf ex Is FormatException OrElse TypeOf ex Is OverflowException OrElse TypeOf ex Is ArgumentException
                MessageBox.Show(MainForm.Instance, "无法读取文件 " & dlg.FileName & "：" & ex.Message, "快速导入")
                Exit Sub
            End Try
        End Using
        ' The file dialog is already disposed here, and frmQuickImport gets the importer that was
        ' read successfully.
        Using f As New frmQuickImport
            f.Importer = importer
            f.ShowDialog(MainForm.Instance)
        End Using
    End Sub

    Private Sub btnSaveAsExcel_Click(ByVal sender As Object, ByVal e As EventArgs)
        If GlobalProperties.CurrentTable Is Nothing Then Exit Sub
        Using f As New frmSaveAsExcel
            f.ShowDialog(MainForm.Instance)
        End Using
    End Sub

    Private Sub btnQuickExport_Click(ByVal sender As Object, ByVal e As EventArgs)
        If GlobalProperties.CurrentTable Is Nothing Then Exit Sub
        Using f As New frmQuickExport
            f.ShowDialog(MainForm.Instance)
        End Using
    End Sub

    Private Sub btnImport_Click(ByVal sender As Object, ByVal e As EventArgs)
        Using f As New frmImport
            f.ShowDialog(MainForm.Instance)
        End Using
    End Sub

    ''' <summary>
    ''' 输入外部数据源的连接字符串，再选择其中的表合并到当前表
    ''' </summary>
    Private Sub btnMerge_Click(ByVal sender As Object, ByVal e As EventArgs)
        If GlobalProperties.CurrentTable Is Nothing Then Exit Sub
        ' NewRow only creates a detached row with the table's columns. This code never adds it,
        ' and uses only its ConnectionString.
        Dim row As DataRow = ProjectFunction.OuterDataSources().NewRow()
        Using ed As New frmOutDataSourceEditor(row)
            If ed.ShowDialog(MainForm.Instance) <> DialogResult.OK Then Exit Sub
        End Using
        Using f As New frmMerge
            ' Cancel in the editor has already left the handler, so this runs only after OK.
            f.ConnectionString = CStr(row("ConnectionString"))
            f.ShowDialog(MainForm.Instance)
        End Using
    End Sub

    Private Sub btnOuterDataSources_Click(ByVal sender As Object, ByVal e As EventArgs)
        Using f As New frmOuterDataSourceList
            f.ShowDialog(MainForm.Instance)
        End Using
    End Sub

    Private Sub btnOuterTables_Click(ByVal sender As Object, ByVal e As EventArgs)
        Using f As New frmOuterTableList
            f.ShowDialog(MainForm.Instance)
        End Using
    End Sub

    Private Sub btnQueries_Click(ByVal sender As Object, ByVal e As EventArgs)
        Using f As New frmQueryList
            f.ShowDialog(MainForm.Instance)
        End Using
    End Sub

    Private Sub btnExcuteSQL_Click(ByVal sender As Object, ByVal e As EventArgs)
        Using f As New frmExcuteSQL
            f.ShowDialog(MainForm.Instance)
        End Using
    End Sub
#End Region

#Region "项目"
    Private Sub btnUserStyle_Click(ByVal sender As Object, ByVal e As EventArgs)
        Using f As New frmUserStyleEditor
            f.ShowDialog(MainForm.Instance)
        End Using
    End Sub

    Private Sub btnPublish_Click(ByVal sender As Object, ByVal e As EventArgs)
        Using f As New frmPublish
            f.ShowDialog(MainForm.Instance)
        End Using
    End Sub

    Private Sub btnUserFunctions_Click(ByVal sender As Object, ByVal e As EventArgs)
        Using f As New frmUserFunctions
            f.ShowDialog(MainForm.Instance)
        End Using
        ' The project's code is compiled again after the dialog closes, whichever button closed
        ' it.
        EventCode.Compile()
    End Sub

    Private Sub btnCodeManager_Click(ByVal sender As Object, ByVal e As EventArgs)
        Using f As New frmCodeManager
            f.ShowDialog(MainForm.Instance)
        End Using
    End Sub

    Private Sub btnLookAndFeel_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' This guard matters because frmLookAndFeelProperty reads the current table's base table
        ' while it loads.
        If GlobalProperties.CurrentTable Is Nothing Then Exit Sub
        Using f As New frmLookAndFeelProperty
            f.ShowDialog(MainForm.Instance)
        End Using
    End Sub

    Private Sub btnProjectProperty_Click(ByVal sender As Object, ByVal e As EventArgs)
        Using f As New frmProjectProperty
            f.ShowDialog(MainForm.Instance)
        End Using
    End Sub

    Private Sub btnNewProject_Click(ByVal sender As Object, ByVal e As EventArgs)
        Using f As New frmNewFile
            f.ShowDialog(MainForm.Instance)
        End Using
    End Sub

    Private Sub btnUsers_Click(ByVal sender As Object, ByVal e As EventArgs)
        Using f As New frmUsers
            f.ShowDialog(MainForm.Instance)
        End Using
    End Sub
#End Region

#Region "设计"
    ''' <summary>
    ''' 窗口组: 新建窗口和项目中每个窗口设计一个按钮
    ''' </summary>
    Private WindowGroup As RibbonItemCollection

    ''' <summary>
    ''' 为当前表新建一个窗口设计, 并打开它
    ''' </summary>
    Private Sub btnNewWindow_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim forms As System.Data.DataTable = frmChild.FormsTable()
        ' n starts at one past the count and steps up until no design has that name. With designs
        ' 窗口1 and 窗口3, n starts at 3, which is taken, so the new design is 窗口4.
        Dim n As Integer = forms.Rows.Count + 1
        Do While forms.Select("Name = '窗口" & n & "'").Length > 0
            n += 1
        Loop
        ' The new row holds the name, the current table's base table name and an empty string, in
        ' column order.
        Dim row As DataRow = forms.Rows.Add("窗口" & n, GlobalProperties.CurrentTable.BaseTable.TableName, "")
        ' A button is added to both groups so the new design can be reopened and run without
        ' calling ShowWindows.
        AddButton(WindowGroup, "窗口" & n, AddressOf btnOpenWindow_Click)
        AddButton(RunGroup, "窗口" & n, AddressOf btnRunWindow_Click)
        OpenWindow(row)
    End Sub

    ''' <summary>
    ''' 打开按钮所指的窗口设计
    ''' </summary>
    Private Sub btnOpenWindow_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim name As String = CType(sender, ToolStripItem).Text
        ' The name is quoted for DataTable.Select by doubling single quotes, and the first
        ' matching row is opened.
        OpenWindow(frmChild.FormsTable().Select("Name = '" & name.Replace("'", "''") & "'")(0))
    End Sub

    ''' <summary>
    ''' 开发功能：设计功能区、项目功能区的代码组，以及项目组中新建项目之外的按钮
    ''' </summary>
    Private DesignTab As C1.Win.C1Ribbon.RibbonTab
    Private ProjectTab As C1.Win.C1Ribbon.RibbonTab
    Private CodeGroup As GroupBox
    Private ProjectItems As RibbonItemCollection
    ''' <summary>
    ''' Kept as an array so the buttons can be put back after ShowDevelop removes them from the
    ''' group.
    ''' </summary>
    Private DevelopButtons As ToolStripItem()

    ''' <summary>
    ''' 登录之后：项目属性设了关闭开发功能而登录的用户不是开发者时，不提供开发功能；开发者和没有用户的项目照常提供
    ''' </summary>
    Friend Sub ShowDevelop()
        Dim settings As ProjectSettings = SharedState._projectSettings
        ' Development is offered when there are no settings, DisableDevelop is off, no user is
        ' logged on, or the user is a Developer. Only DisableDevelop on with a non-developer user
        ' hides it.
        Dim offer As Boolean = settings Is Nothing OrElse Not settings.DisableDevelop OrElse GlobalProperties.User Is Nothing OrElse GlobalProperties.User.Type = UserTypeEnum.Developer
        ' When the wanted state already matches whether DesignTab is shown, nothing changes, so
        ' repeated calls never insert or remove twice.
        If offer = Ribbon.Tabs.Contains(DesignTab) Then Exit Sub
        If offer Then
            ' DesignTab goes right after the Project tab, and CodeGroup goes back to index 1,
            ' after the 项目 group where the constructor put it.
            Ribbon.Tabs.Insert(Ribbon.Tabs.IndexOf(ProjectTab) + 1, DesignTab)
            ProjectTab.Groups.Insert(1, CodeGroup)
        Else
            Ribbon.Tabs.Remove(DesignTab)
            ProjectTab.Groups.Remove(CodeGroup)
        End If
        For Each button As ToolStripItem In DevelopButtons
            ' Re-adding appends the four buttons in their original order after 新建项目, the only
            ' button that stays.
            If offer Then ProjectItems.Add(button) Else ProjectItems.Remove(button)
        Next
    End Sub

    ''' <summary>
    ''' 打开项目后, 窗口组列出项目中的窗口设计
    ''' </summary>
    Friend Sub ShowWindows()
        ' Keeps the three fixed buttons 新建窗口, 编辑节点 and 节点文件 and removes every window button after
        ' them.
        Do While WindowGroup.Count > 3
            WindowGroup.RemoveAt(3)
        Loop
        ' RunGroup holds only window buttons, so it is emptied completely.
        Do While RunGroup.Count > 0
            RunGroup.RemoveAt(0)
        Loop
        ' Without a Forms system table, both groups are left with no window buttons.
        If FriendProperties.DbDataset Is Nothing OrElse Not FriendProperties.DbDataset.Tables.Contains(SystemTablePrefix & "Forms") Then Return
        For Each row As DataRow In frmChild.FormsTable().Rows
            ' Each design row gets one button in each group, captioned with its name, which is how
            ' the click handlers find it again.
            AddButton(WindowGroup, CStr(row("Name")), AddressOf btnOpenWindow_Click)
            AddButton(RunGroup, CStr(row("Name")), AddressOf btnRunWindow_Click)
        Next
    End Sub

    ''' <summary>
    ''' 编辑最前面的设计窗口中选择的树的节点
    ''' </summary>
    Private Sub btnEditNodes_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Takes the last frmChild in Application.OpenForms; with none open, nothing happens.
        Dim w As frmChild = Application.OpenForms.OfType(Of frmChild)().LastOrDefault()
        If w IsNot Nothing Then w.EditTreeNodes()
    End Sub

    ''' <summary>
    ''' 编辑节点文件, 它可以在编辑节点时打开
    ''' </summary>
    Private Sub btnNodeFile_Click(ByVal sender As Object, ByVal e As EventArgs)
        Using f As New frmUserTreeEditor
            f.ShowDialog(MainForm.Instance)
        End Using
    End Sub

    ''' <summary>
    ''' 运行组: 项目中每个窗口设计一个按钮
    ''' </summary>
    Private RunGroup As RibbonItemCollection

    ''' <summary>
    ''' 运行按钮所指的窗口（GlobalProperties.Forms 中的窗口）
    ''' </summary>
    Private Sub btnRunWindow_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' The button's caption is the key into GlobalProperties.Forms.
        GlobalProperties.Forms(CType(sender, ToolStripItem).Text).Show()
    End Sub

    Private Shared Sub OpenWindow(ByVal row As DataRow)
        ' The designer is shown modelessly with the main form as owner, so it is not disposed
        ' here.
        Dim f As New frmChild
        f.OpenDesign(row)
        f.Show(MainForm.Instance)
    End Sub

    ''' <summary>
    ''' 设计项目的功能区，确定后随项目保存，并重新编译项目的代码
    ''' </summary>
    Private Sub btnRibbonDesigner_Click(ByVal sender As Object, ByVal e As EventArgs)
        Using f As New frmRibbonDesigner
            ' Both statements after Then belong to the single-line If, so on Cancel neither the
            ' compile nor the rebuild happens. The code is compiled before the ribbon is rebuilt
            ' and hooked.
            If f.ShowDialog(MainForm.Instance) = DialogResult.OK Then EventCode.Compile() : ShowProjectRibbon()
        End Using
    End Sub

    ''' <summary>
    ''' 打开项目后，在内置的功能区之后显示项目设计的功能区，以及它的应用程序菜单、快速访问工具栏、配置工具栏的项目和快捷菜单；
    ''' 先移去之前显示的（由设计生成的，其 Tag 为设计它的行）；各项目的事件执行设计中的代码
    ''' </summary>
    Friend Sub ShowProjectRibbon()
        ' ToList takes a copy first, since removing from the collection while enumerating it would
        ' throw. Built-in tabs have no DataRow Tag and stay.
        For Each tab As TabPage In Ribbon.Tabs.Where(Function(t) TypeOf t.Tag Is DataRow).ToList()
            Ribbon.Tabs.Remove(tab)
        Next
        ' The same copy-then-remove pass runs over the application menu, the quick access toolbar
        ' and the configuration toolbar.
        For Each items As RibbonItemCollection In {Ribbon.ApplicationMenu.Items, Ribbon.Qat.Items, Ribbon.ConfigToolBar.Items}
            For Each item As ToolStripItem In items.Where(Function(i) TypeOf i.Tag Is DataRow).ToList()
                items.Remove(item)
            Next
        Next
        ' Designed context menus are removed by key; menus whose Tag is not a DataRow stay in the
        ' dictionary.
        For Each name As String In FriendProperties.C1ContextMenus.Where(Function(m) TypeOf m.Value.Tag Is DataRow).Select(Function(m) m.Key).ToList()
            FriendProperties.C1ContextMenus.Remove(name)
        Next
        ' With no Ribbon system table, only the built-in ribbon remains after the clearing above.
        If FriendProperties.DbDataset Is Nothing OrElse Not FriendProperties.DbDataset.Tables.Contains(ProjectFunction.SystemTablePrefix & "Ribbon") Then Exit Sub
        Dim design As New Evvivia.Ribbon(ProjectFunction.SystemTable("Ribbon"))
        ' Build fills the ribbon and the menu dictionary, then HookRibbon runs over those same two
        ' objects.
        design.Build(Ribbon, FriendProperties.C1ContextMenus)
        EventCode.HookRibbon(Ribbon, FriendProperties.C1ContextMenus)
    End Sub
#End Region

#Region "报表"
    Private Sub btnExcelReport_Click(ByVal sender As Object, ByVal e As EventArgs)
        Using f As New frmExcelReport
            f.ShowDialog(MainForm.Instance)
        End Using
    End Sub

    Private Sub btnPrint_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Builds a new PrintGrid for the current table on each click and prints it.
        Call New PrintGrid(GlobalProperties.CurrentTable).Print()
    End Sub

    Private Sub btnBuildChart_Click(ByVal sender As Object, ByVal e As EventArgs)
        Using f As New frmBuildChart
            f.ShowDialog(MainForm.Instance)
        End Using
    End Sub
#End Region

    Private Sub EvviviaButton_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Drops down the same 文件 menu that sits beside the button.
        Ribbon.ApplicationMenu.ShowDropDown()
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' The grid edit is ended first so a value still being typed reaches the data before the
        ' project is saved.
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
