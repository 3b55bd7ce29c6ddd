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
        Dim g As RibbonItemCollection = AddGroup(tabData, "筛选")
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
        AddButton(AddGroup(tabTable, "显示"), "显示主表", AddressOf btnShowMainTable_Click)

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
    Private Sub btnEquals_Click(ByVal sender As Object, ByVal e As EventArgs)
        OpenColumnFilter("等于", "等于", "等于")
    End Sub

    Private Sub btnNotEquals_Click(ByVal sender As Object, ByVal e As EventArgs)
        OpenColumnFilter("不等于", "不等于", "不等于")
    End Sub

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

    Private Sub btnNotLike_Click(ByVal sender As Object, ByVal e As EventArgs)
        OpenColumnFilter("不类似", Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' 按当前列的类型打开筛选窗口：文本列以 stringMode，数值列以 numericMode，日期列以 dateMode 为筛选方式；
    ''' 该类型没有这种方式（Nothing）时什么也不做
    ''' </summary>
    Private Shared Sub OpenColumnFilter(ByVal stringMode As String, ByVal numericMode As String, ByVal dateMode As String)
        Dim table As Table = GlobalProperties.CurrentTable
        If table Is Nothing OrElse table.CurrentCol Is Nothing Then Exit Sub
        Dim col As Col = table.CurrentCol
        Dim f As Form = Nothing
        Select Case col.DataType
            Case ColumnDataType.Integer, ColumnDataType.Numeric, ColumnDataType.Currency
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
        Select Case table.CurrentCol.DataType
            Case ColumnDataType.Integer, ColumnDataType.Numeric, ColumnDataType.Currency
                ShowDataDialog(New frmFilterNumericBetween(table, table.CurrentCol, True))
        End Select
    End Sub

    Private Sub btnFilterSelect_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim table As Table = GlobalProperties.CurrentTable
        If table Is Nothing OrElse table.CurrentCol Is Nothing Then Exit Sub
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
        f.IsReplaceWindow = isReplace
        f.Show(MainForm.Instance)
    End Sub

    Private Sub btnColWidth_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim table As Table = GlobalProperties.CurrentTable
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
        If table Is Nothing OrElse table.Grid.CurrentCell Is Nothing Then Exit Sub
        table.Grid.CurrentCell.OwningColumn.Visible = False
    End Sub

    Private Sub btnUnHideCol_Click(ByVal sender As Object, ByVal e As EventArgs)
        If GlobalProperties.CurrentTable Is Nothing Then Exit Sub
        ShowDataDialog(New frmUnHideCol(GlobalProperties.CurrentTable))
    End Sub

    Private Sub btnUndo_Click(ByVal sender As Object, ByVal e As EventArgs)
        If GlobalProperties.CurrentTable Is Nothing Then Exit Sub
        GlobalProperties.CurrentTable.Grid.EndEdit()
        GlobalProperties.CurrentTable.UndoList.Undo()
    End Sub

    Private Sub btnRedo_Click(ByVal sender As Object, ByVal e As EventArgs)
        If GlobalProperties.CurrentTable Is Nothing Then Exit Sub
        GlobalProperties.CurrentTable.UndoList.Redo()
    End Sub

    ''' <summary>
    ''' 锁定选定的行（没有选定时为当前行），第一行已锁定时则解锁；表中没有锁定列时先加上
    ''' </summary>
    Private Sub btnLockRow_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim table As Table = GlobalProperties.CurrentTable
        If table Is Nothing Then Exit Sub
        Dim rows As List(Of DataRow) = table.SelectedRows()
        If rows.Count = 0 Then Exit Sub
        If Not table.BaseTable.Columns.Contains(SysLockKey) Then table.BaseTable.Columns.Add(SysLockKey, GetType(Boolean))
        Dim locked As Boolean = Not Table.IsRowLocked(rows(0))
        Dim values As New List(Of Object)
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
        AddUndoStep(table, New LockColUndo(New List(Of DataCol) From {dc}, New List(Of Boolean) From {Not dc.IsLocked}))
    End Sub

    ''' <summary>
    ''' 锁定当前表，已锁定时则解锁
    ''' </summary>
    Private Sub btnLockTable_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim table As Table = GlobalProperties.CurrentTable
        If table Is Nothing Then Exit Sub
        Dim dt As DataTable = GlobalProperties.DataTables(table.BaseTable.TableName)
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
        Dim drv As DataRowView = TryCast(table.View.Current, DataRowView)
        If drv Is Nothing Then Exit Sub
        table.Grid.EndEdit()
        Using f As New frmEditMemo
            f.Button1.DialogResult = DialogResult.OK
            f.Button2.DialogResult = DialogResult.Cancel
            f.TextBox1.Text = Convert.ToString(drv(table.CurrentColName))
            If f.ShowDialog(MainForm.Instance) <> DialogResult.OK Then Exit Sub
            Dim undo As New CellUndo(table, drv.Row, table.CurrentColName)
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
        If dc Is Nothing OrElse dc.AttachKind = ExtendColumnTypeEnum.None Then Exit Sub
        ShowDataDialog(New frmPictureViewer(table, table.CurrentColName))
    End Sub

    Private Sub btnFilterExpression_Click(ByVal sender As Object, ByVal e As EventArgs)
        If GlobalProperties.CurrentTable Is Nothing Then Exit Sub
        ShowDataDialog(New frmFilterExpression(GlobalProperties.CurrentTable))
    End Sub
#End Region

#Region "表"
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
