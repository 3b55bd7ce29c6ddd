Imports System.IO
Imports Evvivia

''' <summary>
''' Event code run where the program locks, sorts, filters, deletes and saves rows, edits cells and reports errors.
''' </summary>
<Collection("GlobalProperties")>
Public Class EventRaiseTests

    <Fact>
    Public Sub TheLockSortAndFilterCommandsRunTheirEventsAndALockCanBeCancelled()
        ' NewFolder and WriteProject come from EventCodeJobTests. The dictionary maps each event
        ' name to the line of event code the project gets, so every assertion below reads what
        ' that code put into Vars.
        Dim folder = EventCodeJobTests.NewFolder()
        Dim path = EventCodeJobTests.WriteProject(folder, New Dictionary(Of String, String) From {
            {"MainTableChanging", "Vars(""主表"") = (e.Table Is Tables(""订单""))"},
            {"BeforeLockDataRow", "If e.Row(""数量"") < 0 Then e.Cancel = True"},
            {"AfterLockDataRow", "Vars(""锁定"") = e.Row(""产品"")"},
            {"BeforeSort", "Vars(""排序"") = ""前"""},
            {"AfterSort", "Vars(""排序"") = Vars(""排序"") & ""后"""},
            {"BeforeFilter", "Vars(""筛选"") = ""前"""},
            {"AfterFilter", "Vars(""筛选"") = Vars(""筛选"") & (e.Table Is CurrentTable)"}})
        ' Collects the error reports the program shows while the form is open. The test ends by
        ' requiring the list to be empty, so event code that fails also fails the test.
        Dim messages As New List(Of String)
        Try
            Using form = EventCodeJobTests.OpenMainForm(path, messages)
                ' MainTableChanging has already run while the form opened, and its e.Table was the
                ' 订单 table.
                Assert.Equal(True, GlobalProperties.Vars("主表"))
                Dim rows = GlobalProperties.DataTables("订单").BaseTable.Rows
                form.Grid.CurrentCell = form.Grid.Rows(0).Cells("产品")
                MainWindowTests.RibbonButton(form, "锁定行").PerformClick()
                ' The first row is locked, and AfterLockDataRow saw its 产品, PD01.
                Assert.True(Table.IsRowLocked(rows(0)))
                Assert.Equal("PD01", GlobalProperties.Vars("锁定"))
                form.Grid.CurrentCell = form.Grid.Rows(1).Cells("产品")
                MainWindowTests.RibbonButton(form, "锁定行").PerformClick()
                ' BeforeLockDataRow cancels here, so the test counts on the second row of 订单
                ' holding a negative 数量. The cancelled lock also keeps AfterLockDataRow from
                ' overwriting Vars("锁定").
                Assert.False(Table.IsRowLocked(rows(1)))
                MainWindowTests.RibbonButton(form, "升序").PerformClick()
                ' "前后" shows that BeforeSort ran and that AfterSort then appended to its value,
                ' each once.
                Assert.Equal("前后", GlobalProperties.Vars("排序"))
                MainWindowTests.RibbonButton(form, "空值").PerformClick()
                ' Concatenating the Boolean gives "True", so AfterFilter ran after BeforeFilter
                ' and saw e.Table as the current table.
                Assert.Equal("前True", GlobalProperties.Vars("筛选"))
            End Using
            Assert.Empty(messages)
        Finally
            ' This runs in Finally so the project folder is removed even when an assertion fails.
            Directory.Delete(folder, True)
        End Try
    End Sub

    <Fact>
    Public Sub TheGridRunsItsDrawEditSelectionResizeSaveAndDeleteEvents()
        Dim folder = EventCodeJobTests.NewFolder()
        Dim path = EventCodeJobTests.WriteProject(folder, New Dictionary(Of String, String) From {
            {"SetupEditor", "Vars(""编辑框"") = e.Col.Name"},
            {"ChangeEdit", "Vars(""内容"") = e.Col.Name"},
            {"BeforeSaveDataRow", "Vars(""保存"") = e.Row(""产品"")"},
            {"BeforeDeleteDataRow", "e.Cancel = True"},
            {"AfterSelRangeChange", "Vars(""区域"") = e.NewRange.BottomRow"},
            {"BeforeDrawRow", "If e.Row(""数量"") < 0 Then Vars(""绘制"") = e.Row(""产品"")"},
            {"AfterResizeColumn", "Vars(""列宽"") = Vars(""列宽"") & e.Position"},
            {"AfterDragColumn", "Vars(""拖动"") = e.Table Is CurrentTable"}})
        Dim messages As New List(Of String)
        Try
            Using form = EventCodeJobTests.OpenMainForm(path, messages)
                ' Drawing the grid into a bitmap makes it paint each visible row, which runs
                ' BeforeDrawRow. Only the row with a negative 数量 records its 产品.
                Using bmp As New Drawing.Bitmap(form.Grid.Width, form.Grid.Height)
                    form.Grid.DrawToBitmap(bmp, New Drawing.Rectangle(0, 0, bmp.Width, bmp.Height))
                End Using
                Assert.Equal("PD02", GlobalProperties.Vars("绘制"))
                ' Neither column event may have run before the column is changed below.
                Assert.Null(GlobalProperties.Vars("列宽"))
                Assert.Null(GlobalProperties.Vars("拖动"))
                form.Grid.Columns("金额").Width = 150
                form.Grid.Columns("金额").DisplayIndex = 0
                ' Vars("列宽") started empty, so "2" means AfterResizeColumn ran exactly once, with
                ' Position 2. A second run would append another digit.
                Assert.Equal("2", GlobalProperties.Vars("列宽"))
                Assert.Equal(True, GlobalProperties.Vars("拖动"))
                EventCodeJobTests.EditCell(form, 0, "数量", "7")
                Assert.Equal("数量", GlobalProperties.Vars("编辑框"))
                Assert.Equal("数量", GlobalProperties.Vars("内容"))
                ' The edited row is not saved while it is still the current row.
                Assert.Null(GlobalProperties.Vars("保存"))
                form.Grid.CurrentCell = form.Grid.Rows(1).Cells("产品")
                ' Moving to another row saves the edited first row, and BeforeSaveDataRow sees
                ' PD01.
                Assert.Equal("PD01", GlobalProperties.Vars("保存"))
                Assert.Equal(1, GlobalProperties.Vars("区域"))
                form.Grid.Rows(1).Selected = True
                ' ProcessDeleteKey is protected, so reflection calls it to act as the Delete key
                ' without needing keyboard focus.
                GetType(DataGridView).GetMethod("ProcessDeleteKey", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(form.Grid, {Keys.Delete})
                ' BeforeDeleteDataRow cancels, so both rows remain and the selected second row
                ' still shows PD02.
                Assert.Equal(2, GlobalProperties.DataTables("订单").BaseTable.Rows.Count)
                Assert.Equal("PD02", form.Grid.Rows(1).Cells("产品").Value)
            End Using
            Assert.Empty(messages)
        Finally
            Directory.Delete(folder, True)
        End Try
    End Sub

    <Fact>
    Public Sub InsertingAFileRunsTheAttachEventsWhichMayCancelIt()
        Dim folder = EventCodeJobTests.NewFolder()
        Dim path = EventCodeJobTests.WriteProject(folder, New Dictionary(Of String, String) From {
            {"BeforeAttachFile", "If e.Row(""数量"") < 0 Then e.Cancel = True"},
            {"BeforeAddFile", "Vars(""附件"") = e.Col.Name"}})
        Dim source = IO.Path.Combine(folder, "合同.txt")
        File.WriteAllText(source, "合同")
        Dim messages As New List(Of String)
        Try
            Using form = EventCodeJobTests.OpenMainForm(path, messages)
                ' Making 产品 a file column is what lets the 插入文件 button put a file into it.
                GlobalProperties.DataTables("订单").DataCols("产品").ExtendColumnType = ExtendColumnTypeEnum.File
                For Each row In {0, 1}
                    form.Grid.CurrentCell = form.Grid.Rows(row).Cells("产品")
                    ' PickFile is held only around each click, so the file chosen for each
                    ' insertion is source.
                    Using DataCommandJobTests.PickFile(source)
                        MainWindowTests.RibbonButton(form, "插入文件").PerformClick()
                    End Using
                Next
                Dim rows = GlobalProperties.DataTables("订单").BaseTable.Rows
                ' The inserted file name is appended to the existing value after a comma.
                Assert.Equal("PD01,合同.txt", rows(0)("产品"))
                ' Row 1 has the negative 数量, so BeforeAttachFile cancels its insertion.
                Assert.Equal("PD02", rows(1)("产品"))
                ' BeforeAddFile ran for the row that was not cancelled and saw the 产品 column.
                Assert.Equal("产品", GlobalProperties.Vars("附件"))
            End Using
            Assert.Empty(messages)
        Finally
            Directory.Delete(folder, True)
        End Try
    End Sub

    <Fact>
    Public Sub ARecordGridInADesignedWindowRunsItsTablesEditClickAndKeyCode()
        Dim folder = EventCodeJobTests.NewFolder()
        ' tableEvents gives the event code to the grid settings of the table rather than to the
        ' program events.
        Dim path = EventCodeJobTests.WriteProject(folder, New Dictionary(Of String, String), tableEvents:=New Dictionary(Of String, String) From {
            {"PrepareEdit", "If e.Col.Name = ""金额"" Then e.Cancel = True"},
            {"ValidateEdit", "If e.Col.Name = ""产品"" Then e.Cancel = True"},
            {"AfterEdit", "Vars(""编辑"") = e.RecordGrid.Name & "":"" & e.Col.Name & ""="" & e.Row(""数量"")"},
            {"Click", "Vars(""单击"") = e.Row(""产品"")"},
            {"KeyDown", "Vars(""按键"") = e.KeyCode.ToString"}})
        ' The project file is read back and extended with a designed window 订单窗口 bound to 订单. The
        ' window holds one RecordGrid control with bounds 10,10,300,200, and the file is written
        ' again with its schema.
        Dim ds As New System.Data.DataSet
        ds.ReadXml(path, System.Data.XmlReadMode.ReadSchema)
        ds.Tables.Add("DYNA_Forms").Columns.AddRange({New System.Data.DataColumn("Name"), New System.Data.DataColumn("TableName"), New System.Data.DataColumn("Settings")})
        ds.Tables("DYNA_Forms").Rows.Add("订单窗口", "订单", "")
        Dim controls = ds.Tables.Add("DYNA_FormControls")
        For Each c In {"Form", "Name", "Parent", "ControlType", "Bounds", "Settings"}
            controls.Columns.Add(c, GetType(String))
        Next
        controls.Rows.Add("订单窗口", "RecordGrid1", "", CInt(ControlTypeEnum.RecordGrid).ToString, "10,10,300,200", "")
        ds.WriteXml(path, System.Data.XmlWriteMode.WriteSchema)
        Dim messages As New List(Of String)
        Try
            Using form = EventCodeJobTests.OpenMainForm(path, messages)
                Dim w = GlobalProperties.Forms("订单窗口")
                w.Show()
                Dim grid = CType(w.Controls("RecordGrid1"), CustomRecordGrid).Grid
                grid.CurrentCell = grid.Rows(0).Cells("金额")
                ' PrepareEdit cancels on 金额, so BeginEdit returns False and no editor opens.
                Assert.False(grid.BeginEdit(True))
                grid.CurrentCell = grid.Rows(0).Cells("产品")
                grid.BeginEdit(True)
                grid.EditingControl.Text = "PD09"
                ' ValidateEdit cancels on 产品, so EndEdit fails and the editor stays open.
                ' CancelEdit then discards PD09 before the editor is closed.
                Assert.False(grid.EndEdit())
                grid.CancelEdit()
                grid.EndEdit()
                ' The refused edit leaves the stored value unchanged.
                Assert.Equal("PD01", GlobalProperties.DataTables("订单").BaseTable.Rows(0)("产品"))
                grid.CurrentCell = grid.Rows(1).Cells("数量")
                grid.BeginEdit(True)
                grid.EditingControl.Text = "8"
                grid.EndEdit()
                ' AfterEdit joins the grid name, the column and the new 数量 of the edited row.
                Assert.Equal("RecordGrid1:数量=8", GlobalProperties.Vars("编辑"))
                ' OnCellClick and OnKeyDown are protected, so reflection raises a click on column
                ' 0 of row 1 and then an F5 key press.
                GetType(DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(grid, {New DataGridViewCellEventArgs(0, 1)})
                Assert.Equal("PD02", GlobalProperties.Vars("单击"))
                GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(grid, {New System.Windows.Forms.KeyEventArgs(Keys.F5)})
                Assert.Equal("F5", GlobalProperties.Vars("按键"))
                ' The Click code is replaced in the saved settings of 订单 and compiled again. The
                ' already open grid then runs the new code, and column 2 of row 0 is 金额.
                Dim sheet = ProjectFunction.LoadSheet(Of GridSettings)("订单")
                sheet.Click = New EventString("Vars(""单击"") = e.Col.Name")
                ProjectFunction.SaveSheet(sheet, "订单")
                EventCode.Compile()
                GetType(DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(grid, {New DataGridViewCellEventArgs(2, 0)})
                Assert.Equal("金额", GlobalProperties.Vars("单击"))
                w.Close()
            End Using
            Assert.Empty(messages)
        Finally
            Directory.Delete(folder, True)
        End Try
    End Sub

End Class
