Imports System.IO
Imports Evvivia

''' <summary>
''' Extended settings (subtotal mode, group, cross and join tables) of the 表 tab, and the rules they build by.
''' </summary>
<Collection("GlobalProperties")>
Public Class ExtendTableJobTests

    ''' <summary>
    ''' Writes a throwaway project with 产品 (PD01 at 2, PD02 at 4) and 订单 with three orders. PD01
    ''' totals 3 + 7 = 10 and PD02 totals 5, and the expected rows in the tests below are built from
    ''' these numbers.
    ''' </summary>
    Private Shared Function WriteProject() As String
        Dim ds As New System.Data.DataSet("Project")
        Dim products = ds.Tables.Add("产品")
        products.Columns.Add("名称", GetType(String))
        products.Columns.Add("单价", GetType(Decimal))
        products.Rows.Add("PD01", 2D)
        products.Rows.Add("PD02", 4D)
        Dim orders = ds.Tables.Add("订单")
        orders.Columns.Add("产品", GetType(String))
        orders.Columns.Add("数量", GetType(Integer))
        orders.Rows.Add("PD01", 3)
        orders.Rows.Add("PD02", 5)
        orders.Rows.Add("PD01", 7)
        ' A GUID name in the temp folder keeps runs apart. WriteSchema keeps the column types when
        ' the project is read back.
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".xml")
        ds.WriteXml(path, System.Data.XmlWriteMode.WriteSchema)
        Return path
    End Function

    ''' <summary>
    ''' Loads the project through GlobalProperties.Initialize with the path as its only entry, then
    ''' shows the main form. Every test that needs the program starts here.
    ''' </summary>
    Private Shared Function Open(ByVal path As String) As MainForm
        GlobalProperties.Initialize(New ObjectModel.ReadOnlyCollection(Of String)({path}))
        Dim form As New MainForm()
        form.Show()
        ' Tab 1 is expected to show 订单, the table that the later settings and ribbon lists act on.
        form.tabControl1.SelectedIndex = 1
        Return form
    End Function

    ''' <summary>
    ''' Clicks the ribbon button; the first open T (a modal screen it opens) gets act; an input box gets answer and its OK,
    ''' message boxes are closed, their text kept.
    ''' </summary>
    Private Shared Sub ClickWith(Of T As Form)(ByVal form As MainForm, ByVal caption As String, ByVal act As Action(Of T), Optional ByVal messages As List(Of String) = Nothing, Optional ByVal answer As String = Nothing)
        ScreenWatchdog.Awaited = GetType(T).Name
        ' PerformClick blocks while the modal screen is open. A timer ticking every 100 ms during
        ' that modal loop is what finds and drives the screens.
        Dim timer As New Timer With {.Interval = 100}
        Dim done = False
        AddHandler timer.Tick, Sub()
                                   ' The open forms are copied to a list first because closing one
                                   ' inside the loop changes Application.OpenForms.
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                       If Not f.Visible OrElse TypeOf f Is MainForm Then Continue For
                                       If TypeOf f Is T Then
                                           ' The timer keeps ticking while T is still shown, so
                                           ' done makes act run only once.
                                           If done Then Continue For
                                           done = True
                                           ' BeginInvoke queues act to run after this Tick handler
                                           ' returns rather than inside it.
                                           f.BeginInvoke(New MethodInvoker(Sub() act(CType(f, T))))
                                       ElseIf answer IsNot Nothing AndAlso f.Controls.OfType(Of TextBox).Any() Then
                                           f.Controls.OfType(Of TextBox).First().Text = answer
                                           ' The answer is cleared once used, so any later input
                                           ' box is treated like a message box and closed.
                                           answer = Nothing
                                           CType(f.AcceptButton, Button).PerformClick()
                                       Else
                                           ' Any other visible form is handled as a message box.
                                           ' Its text is kept when messages is given, and it is
                                           ' closed so the blocking click can return.
                                           If messages IsNot Nothing Then messages.Add(MainWindowTests.MessageText(f))
                                           f.Close()
                                       End If
                                   Next
                               End Sub
        timer.Start()
        MainWindowTests.RibbonButton(form, caption).PerformClick()
        ' This is reached only after PerformClick returns, which happens once the screens it
        ' opened are closed.
        timer.Dispose()
    End Sub

    ''' <summary>
    ''' Picks the setting at index in the list screen and applies it with OK. If OK leaves the
    ''' screen open, Cancel closes it so the click can return.
    ''' </summary>
    Private Shared Sub Apply(ByVal form As MainForm, ByVal caption As String, ByVal index As Integer, Optional ByVal messages As List(Of String) = Nothing)
        ClickWith(Of frmExtendTableSettingList)(form, caption, Sub(f)
                                                                    f.ListBox1.SelectedIndex = index
                                                                    f.btnOk.PerformClick()
                                                                    If f.Visible Then f.btnCancel.PerformClick()
                                                                End Sub, messages)
    End Sub

    ''' <summary>
    ''' Reads each grid row except the new-row placeholder as its chosen cells joined by spaces.
    ''' Convert.ToString turns Nothing and DBNull into "", which is why expected rows can hold
    ''' double spaces.
    ''' </summary>
    Friend Shared Function Shown(ByVal grid As DataGridView, ByVal ParamArray columns() As String) As String()
        Return grid.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) String.Join(" ", columns.Select(Function(c) Convert.ToString(r.Cells(c).Value)))).ToArray()
    End Function

    ''' <summary>
    ''' Does the same for a DataTable over all its columns in order. Empty cells again leave double
    ''' spaces, as in "合计  105".
    ''' </summary>
    Private Shared Function Rows(ByVal table As System.Data.DataTable) As String()
        Return table.Rows.Cast(Of System.Data.DataRow).Select(Function(r) String.Join(" ", r.ItemArray.Select(Function(v) Convert.ToString(v)))).ToArray()
    End Function

    <Fact>
    Public Sub SavedGroupTableAndSubtotalModeSurviveASaveAndBuildTheTableAndTheTotalledGrid()
        Dim path = WriteProject()
        Try
            Using form = Open(path)
                ' Saves a group table 按产品 that groups 订单 by 产品, totals 数量 and its count, and adds
                ' a total row.
                ClickWith(Of frmSaveExtendTableSetting)(form, "保存分组表", Sub(f)
                                                                               f.ComboBox1.Text = "按产品"
                                                                               Dim sheet = CType(f.Sheet.SelectedObject, GroupTableProperty)
                                                                               sheet.GroupTableGroups = "产品"
                                                                               sheet.GroupTableTotals = "数量,计数(数量)"
                                                                               sheet.VerticalTotal = True
                                                                               f.btnOK.PerformClick()
                                                                           End Sub)
                ' Saves a subtotal mode 产品小计 that subtotals 数量 for each 产品.
                ClickWith(Of frmSaveExtendTableSetting)(form, "保存小计模式", Sub(f)
                                                                                f.ComboBox1.Text = "产品小计"
                                                                                CType(f.Sheet.SelectedObject, SubtotalModeProperty).SubtotalGroups = "产品:数量"
                                                                                f.btnOK.PerformClick()
                                                                            End Sub)
                ' The application menu's 保存 writes the project back to path, and the second Open
                ' reads it, so both settings must survive the file.
                form.Ribbon.Ribbon.ApplicationMenu.Items.Cast(Of ToolStripItem).Single(Function(i) i.Text = "保存").PerformClick()
            End Using
            Using form = Open(path)
                Dim names As String() = Nothing
                ClickWith(Of frmExtendTableSettingList)(form, "分组表列表", Sub(f)
                                                                             ' Captures the listed names, then applies the first
                                                                             ' setting, which builds and shows the table 按产品.
                                                                             names = f.ListBox1.Items.Cast(Of System.Data.DataRowView).Select(Function(v) CStr(v("Name"))).ToArray()
                                                                             f.ListBox1.SelectedIndex = 0
                                                                             f.btnOk.PerformClick()
                                                                         End Sub)
                Assert.Equal({"按产品"}, names)
                Assert.Same(GlobalProperties.Tables("按产品"), GlobalProperties.CurrentTable)
                ' PD01 sums 3 + 7 = 10 over 2 orders and PD02 sums 5 over 1, so the total row
                ' holds 15 and 3. The count column is named 数量_计数.
                Assert.Equal({"PD01 10 2", "PD02 5 1", "合计 15 3"}, Shown(form.Grid, "产品", "数量", "数量_计数"))
                form.tabControl1.SelectedIndex = 1
                ' Back on 订单, applying the saved mode brings the two PD01 orders together and puts
                ' a subtotal row after each 产品 group.
                Apply(form, "小计模式列表", 0)
                Assert.Equal({"PD01 3", "PD01 7", "PD01 小计 10", "PD02 5", "PD02 小计 5"}, Shown(form.Grid, "产品", "数量"))
                ' Leaving the tab and coming back keeps the subtotal rows.
                form.tabControl1.SelectedIndex = 0
                form.tabControl1.SelectedIndex = 1
                Assert.Equal(5, Shown(form.Grid, "产品").Length)
                MainWindowTests.RibbonButton(form, "取消小计").PerformClick()
                ' 取消小计 removes the subtotal rows, restores the original order and makes the grid
                ' editable again.
                Assert.Equal({"PD01 3", "PD02 5", "PD01 7"}, Shown(form.Grid, "产品", "数量"))
                Assert.False(form.Grid.ReadOnly)
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub TheDesignedRibbonsViewAndSubtotalListsOfferAndApplyTheCurrentTablesSettings()
        Dim path = WriteProject()
        ' The project is read back and given a designed ribbon: a root, a tab 销售, a group 订单, and
        ' inside the group a view list followed by a subtotal list, ordered by Sort.
        Dim ds As New System.Data.DataSet
        ds.ReadXml(path)
        Dim ribbon = ds.Tables.Add("DYNA_Ribbon")
        For Each c In {"Name", "Type", "Parent", "Pane", "Sort", "Text"}
            ribbon.Columns.Add(c, If(c = "Type" OrElse c = "Pane" OrElse c = "Sort", GetType(Integer), GetType(String)))
        Next
        ' The root row ends at Sort, so its Text stays empty.
        ribbon.Rows.Add("Ribbon", RibbonItemTypeEnum.Ribbon, Nothing, 0, 0)
        ribbon.Rows.Add("Tab1", RibbonItemTypeEnum.Tab, "Ribbon", RibbonPaneEnum.Left, 0, "销售")
        ribbon.Rows.Add("Group1", RibbonItemTypeEnum.Group, "Tab1", RibbonPaneEnum.Left, 0, "订单")
        ribbon.Rows.Add("Views1", RibbonItemTypeEnum.TableViewList, "Group1", RibbonPaneEnum.Left, 0, "视图")
        ribbon.Rows.Add("Subtotals1", RibbonItemTypeEnum.SubtotalModeList, "Group1", RibbonPaneEnum.Left, 1, "小计")
        ds.WriteXml(path, System.Data.XmlWriteMode.WriteSchema)
        Try
            Using form = Open(path)
                ' Adds one view for each table. The test expects only the 订单 view to be offered,
                ' because 订单 is the current table.
                For Each v In {({"订单", "大单", "数量 > 4"}), ({"产品", "贵", "单价 > 3"})}
                    Dim view = Table.ViewsTable.NewRow()
                    view("Table") = v(0) : view("Name") = v(1) : view("Filter") = v(2)
                    Table.ViewsTable.Rows.Add(view)
                Next
                ' The subtotal mode is saved directly on the current table, 订单, without going
                ' through a dialog.
                GlobalProperties.CurrentTable.SaveExtendSetting(ExtendTablePropertyTypeEnum.SubtotalMode, "产品小计", New SubtotalModeProperty With {.SubtotalGroups = "产品:数量"})
                ' The designed tab is expected to be the last one.
                form.Ribbon.Ribbon.SelectedIndex = form.Ribbon.Ribbon.TabCount - 1
                Dim list = CType(MainWindowTests.RibbonButton(form, "视图"), ToolStripDropDownButton)
                list.ShowDropDown()
                Assert.Equal({"大单"}, list.DropDownItems.Cast(Of ToolStripItem).Select(Function(i) i.Text).ToArray())
                list.DropDownItems(0).PerformClick()
                ' The view 大单 keeps the orders with 数量 > 4, PD02 5 and PD01 7, in table order.
                Assert.Equal({"PD02 5", "PD01 7"}, Shown(form.Grid, "产品", "数量"))
                list = CType(MainWindowTests.RibbonButton(form, "小计"), ToolStripDropDownButton)
                list.ShowDropDown()
                list.DropDownItems(0).PerformClick()
                ' The subtotal mode works on the rows the view left, so PD01 is subtotalled from 7
                ' alone.
                Assert.Equal({"PD01 7", "PD01 小计 7", "PD02 5", "PD02 小计 5"}, Shown(form.Grid, "产品", "数量"))
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub SettingsAreRenamedDeletedFollowTheirTableAndABadOrTakenOneIsReported()
        Dim path = WriteProject()
        Try
            Using form = Open(path)
                Dim orders = GlobalProperties.Tables("订单")
                ' 坏 names a column 颜色 that 订单 lacks, and 占名 asks for a table named 产品, which
                ' already exists. Both must be reported as messages.
                orders.SaveExtendSetting(ExtendTablePropertyTypeEnum.CrossTable, "坏", New CrossTableProperty With {.CrossTableVGroups = "产品", .CrossTableHGroups = "颜色", .CrossTableTotals = "数量"})
                orders.SaveExtendSetting(ExtendTablePropertyTypeEnum.CrossTable, "占名", New CrossTableProperty With {.CrossTableName = "产品", .CrossTableVGroups = "产品", .CrossTableHGroups = "产品", .CrossTableTotals = "数量"})
                ' 明细 links each order to the 产品 row whose 名称 equals the order's 产品.
                orders.SaveExtendSetting(ExtendTablePropertyTypeEnum.JoinTable, "明细", New JoinTableProperty With {.LinkTables = "产品:产品=名称"})
                Dim messages As New List(Of String)
                Apply(form, "交叉表列表", 0, messages)
                Apply(form, "交叉表列表", 1, messages)
                Assert.Contains(messages, Function(m) m.Contains("没有列 颜色"))
                Assert.Contains(messages, Function(m) m.Contains("已经存在名为 产品 的表"))
                Apply(form, "关联表列表", 0)
                Dim first = GlobalProperties.Tables("明细")
                ' Each of the three orders has a matching product, so the join gives three rows.
                Assert.Equal(3, first.BaseTable.Rows.Count)
                form.tabControl1.SelectedIndex = 1
                ' Applying the join again from 订单 replaces 明细 with a new table instead of adding a
                ' tab, so there are still three tabs: 产品, 订单 and 明细.
                Apply(form, "关联表列表", 0)
                Assert.NotSame(first, GlobalProperties.Tables("明细"))
                Assert.Equal(3, form.tabControl1.TabPages.Count)
                ' Renaming 订单 to 销售 must carry its settings over to the new name, which the query
                ' below checks.
                form.RenameTable(orders, "销售")
                form.tabControl1.SelectedIndex = 1
                ' In the list, the rename answers the input box with 占名, a name that is already
                ' taken, so it is refused. Delete then removes the selected first setting, 坏, and
                ' Cancel closes the screen.
                ClickWith(Of frmExtendTableSettingList)(form, "交叉表列表", Sub(f)
                                                                             f.ListBox1.SelectedIndex = 0
                                                                             f.btnRename.PerformClick()
                                                                             f.btnDelete.PerformClick()
                                                                             f.btnCancel.PerformClick()
                                                                         End Sub, messages, "占名")
                Assert.Contains(messages, Function(m) m.Contains("已经存在名为 占名 的设置"))
                ' Only 占名 is left among the cross-table settings, and it is now filed under 销售.
                Assert.Equal({"占名"}, Table.ExtendSettingsTable().Select("Table = '销售' AND Type = 'CrossTable'").Select(Function(r) CStr(r("Name"))).ToArray())
                form.RemoveTable(orders)
                ' Removing the table removes every setting it had, including the join.
                Assert.Equal(0, Table.ExtendSettingsTable().Rows.Count)
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub

    ''' <summary>
    ''' Six sales rows. The last one has no 地区 and is filtered out in most tests, which leaves 2024
    ''' at 40 (东 10, 西 30) and 2025 at 65 (东 15 + 5, 西 45), 105 in all.
    ''' </summary>
    Private Shared Function Sales() As System.Data.DataTable
        Dim t As New System.Data.DataTable("销售")
        t.Columns.Add("年", GetType(Integer))
        t.Columns.Add("地区", GetType(String))
        t.Columns.Add("金额", GetType(Decimal))
        t.Rows.Add(2024, "东", 10D)
        t.Rows.Add(2024, "西", 30D)
        t.Rows.Add(2025, "东", 15D)
        t.Rows.Add(2025, "西", 45D)
        t.Rows.Add(2025, "东", 5D)
        t.Rows.Add(2025, DBNull.Value, 1D)
        Return t
    End Function

    <Fact>
    Public Sub SubtotalsNestAndGoAboveTheirDataWhenAskedAndBadTotalsAreRefused()
        Dim t = Sales()
        ' Each level of the spec is groups:totals, levels are separated by ";", and an empty group
        ' list gives the grand total. True puts each total row above the rows it sums. Count(地区)
        ' counts 2 rows for 2024, and the 地区 level averages, so 2025 东 shows (15 + 5) / 2 = 10.
        Dim result = SubtotalGroup.Build(t, t.Select("地区 IS NOT NULL"), SubtotalGroup.Parse("年:金额,Count(地区);地区:Average(金额);:金额"), True)
        Assert.Equal({"合计  105", "2024 小计 2 40", "2024 东 小计 10", "2024 东 10", "2024 西 小计 30", "2024 西 30",
                      "2025 小计 3 65", "2025 东 小计 10", "2025 东 15", "2025 东 5", "2025 西 小计 45", "2025 西 45"}, Rows(result))
        ' An unknown aggregate and a group column the table lacks both throw ArgumentException.
        Assert.Throws(Of ArgumentException)(Sub() SubtotalGroup.ParseTotals("Median(金额)"))
        Assert.Throws(Of ArgumentException)(Sub() SubtotalGroup.Build(t, t.Select(), SubtotalGroup.Parse("城市:金额"), False))
    End Sub

    <Fact>
    Public Sub GroupTablesTotalShareAndGrowByPeriod()
        ' Groups by 地区 and then 年 over the filtered rows, with one decimal.
        Dim sheet As New GroupTableProperty With {.GroupTableGroups = "地区,年", .GroupTableTotals = "金额", .GroupTableFilter = "地区 IS NOT NULL",
            .GrandProportion = True, .GroupProportion = True, .CircleGrowth = True, .Subtotal = True, .VerticalTotal = True, .Decimals = 1}
        ' For 东 2025, 20 is 15 + 5. Its share of the grand total is 20 / 105 = 19.0, its share of
        ' its group is 20 / 30 = 66.7, and its growth over 东 2024 is (20 - 10) / 10 = 100. The
        ' first period of each group has no growth.
        Assert.Equal({"东 2024 10 9.5 33.3 ", "东 2025 20 19.0 66.7 100", "东 小计  30   ",
                      "西 2024 30 28.6 40.0 ", "西 2025 45 42.9 60.0 50.0", "西 小计  75   ", "合计  105   "}, Rows(sheet.Builder.Build(Sales())))
        sheet = New GroupTableProperty With {.GroupTableGroups = "年,地区", .GroupTableTotals = "金额", .GroupTableFilter = "地区 IS NOT NULL", .SamePeriodGrowth = True}
        ' Same-period growth compares each 地区 with itself in the previous 年. 西 goes from 30 to 45,
        ' which is 50.0.
        Assert.Equal({"2024 东 10 ", "2024 西 30 ", "2025 东 20 100", "2025 西 45 50.0"}, Rows(sheet.Builder.Build(Sales())))
        ' Without any groups, the build is refused.
        Assert.Throws(Of ArgumentException)(Function() New GroupTableProperty With {.GroupTableTotals = "金额"}.Builder.Build(Sales()))
    End Sub

    <Fact>
    Public Sub CrossTablesSpreadValuesIntoColumnsWithTotalsSharesAndOrder()
        ' Puts 地区 in rows and 年 in columns, totals 金额 in both directions, orders the rows by their
        ' total, and adds each value's share of its column total, captioned 占比.
        Dim sheet As New CrossTableProperty With {.CrossTableVGroups = "地区", .CrossTableHGroups = "年", .CrossTableTotals = "金额", .CrossTableFilter = "地区 IS NOT NULL",
            .CrossTableHorizontalTotal = True, .CrossTableVerticalTotal = True, .CrossTableOrderByTotal = True, .VerticalProportion = True, .VerticalProportionCaption = "占比"}
        Dim result = sheet.Builder.Build(Sales())
        Assert.Equal({"地区", "2024", "2024_占比", "2025", "2025_占比", "合计"}, result.Columns.Cast(Of System.Data.DataColumn).Select(Function(c) c.ColumnName).ToArray())
        ' 西 (75) comes before 东 (30) because of its total. 西 2024 is 30 / 40 = 75.00 of its column
        ' and 西 2025 is 45 / 65 = 69.23. The total row leaves the share cells empty.
        Assert.Equal({"西 30 75.00 45 69.23 75", "东 10 25.00 20 30.77 30", "合计 40  65  105"}, Rows(result))
        ' Without the filter, the row that has no 地区 gets its own column group named (空). Each
        ' total gets a column for each 地区 value, plus its share of the row.
        sheet = New CrossTableProperty With {.CrossTableVGroups = "年", .CrossTableHGroups = "地区", .CrossTableTotals = "Count(金额),金额", .HorizontalProportion = True, .Decimals = 0}
        Assert.Equal({"年", "(空)_金额_计数", "(空)_金额_计数_横向占比", "(空)_金额", "(空)_金额_横向占比", "东_金额_计数", "东_金额_计数_横向占比", "东_金额", "东_金额_横向占比", "西_金额_计数", "西_金额_计数_横向占比", "西_金额", "西_金额_横向占比"},
                     sheet.Builder.Build(Sales()).Columns.Cast(Of System.Data.DataColumn).Select(Function(c) c.ColumnName).ToArray())
        ' 2025 has four rows. The counts 1, 2 and 1 give shares of 25, 50 and 25, and the sums 1,
        ' 20 and 45 out of 66 give 2, 30 and 68 at zero decimals.
        Assert.Equal("2025 1 25 1 2 2 50 20 30 1 25 45 68", Rows(sheet.Builder.Build(Sales()))(1))
    End Sub

    <Fact>
    Public Sub JoinTablesLinkRowsByColumnsAndKeepWhatTheJoinModeKeeps()
        Dim path = WriteProject()
        Try
            Using form = Open(path)
                Dim orders = GlobalProperties.Tables("订单").BaseTable
                ' PD09 has no product, so the default join leaves it out. 产品.单价 picks the linked
                ' table's column, and Order sorts by 数量 descending.
                orders.Rows.Add("PD09", 1)
                Dim join As New JoinTableProperty With {.LinkTables = "产品:产品=名称", .Columns = "产品,数量,产品.单价", .Order = "数量 DESC"}
                Assert.Equal({"PD01 7 2", "PD02 5 4", "PD01 3 2"}, Rows(join.Build(orders)))
                ' A Left join keeps PD09 with an empty price, and with no Columns all four columns
                ' come back. The filter keeps the PD01 rows and PD09, the earlier Order still puts
                ' 7 first, and Top 2 keeps the 7 and 3 rows.
                join.LinkTables = "Left 产品:产品=名称"
                join.Columns = ""
                join.Filter = "单价 IS NULL OR 单价 < 3"
                join.Top = "2"
                Assert.Equal({"PD01 7 PD01 2", "PD01 3 PD01 2"}, Rows(join.Build(orders)))
                ' A lowercase join mode is accepted. Distinct folds the two identical PD01 rows,
                ' and PD09 comes back with an empty 名称.
                join = New JoinTableProperty With {.BaseTable = "产品", .LinkTables = "right 订单:名称=产品", .Columns = "订单.产品,名称", .Distinct = True}
                Assert.Equal({"PD01 PD01", "PD02 PD02", "PD09 "}, Rows(join.Build(orders)))
                ' A link without its column pair and a link to DYNA_TableSettings are both
                ' refused.
                Assert.Throws(Of ArgumentException)(Function() New JoinTableProperty With {.LinkTables = "产品"}.Build(orders))
                Assert.Throws(Of ArgumentException)(Function() New JoinTableProperty With {.LinkTables = "DYNA_TableSettings:产品=Name"}.Build(orders))
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub
End Class
