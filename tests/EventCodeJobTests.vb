Imports System.Drawing
Imports System.IO
Imports Evvivia

''' <summary>
''' xUnit does not run tests of one collection in parallel. Every test here reads and writes the
''' shared GlobalProperties state.
''' </summary>
<Collection("GlobalProperties")>
Public Class EventCodeJobTests

    ''' <summary>
    ''' A project with table 订单 (产品, 数量, 金额), the given event code in its settings and the given user functions.
    ''' </summary>
    Friend Shared Function WriteProject(ByVal folder As String, ByVal events As Dictionary(Of String, String), Optional ByVal functions As Dictionary(Of String, String) = Nothing, Optional ByVal tableEvents As Dictionary(Of String, String) = Nothing) As String
        ' Builds a DataSet with table 订单 and writes it out as the project. Event code becomes
        ' Name/Value rows of DYNA_ProjectSettings. User functions go into DYNA_UserFunctions, and
        ' table events go into DYNA_TableSettings with owner 订单. Each optional table is created
        ' only when its dictionary is not Nothing.
        Dim ds As New System.Data.DataSet("Project")
        Dim orders = ds.Tables.Add("订单")
        orders.Columns.Add("产品", GetType(String))
        orders.Columns.Add("数量", GetType(Integer))
        orders.Columns.Add("金额", GetType(Integer))
        ' Row 0 starts with quantity 3 and row 1 with -5, both with 金额 0. The tests rely on these
        ' values: the negative row for colouring and cancelling, the zero amounts to show whether
        ' DataColChanged ran.
        orders.Rows.Add("PD01", 3, 0)
        orders.Rows.Add("PD02", -5, 0)
        Dim settings = ds.Tables.Add("DYNA_ProjectSettings")
        settings.Columns.Add("Name", GetType(String))
        settings.Columns.Add("Value", GetType(String))
        For Each pair In events
            settings.Rows.Add(pair.Key, pair.Value)
        Next
        If functions IsNot Nothing Then
            Dim f = ds.Tables.Add("DYNA_UserFunctions")
            f.Columns.Add("Name", GetType(String))
            f.Columns.Add("Code", GetType(String))
            For Each pair In functions
                f.Rows.Add(pair.Key, pair.Value)
            Next
        End If
        If tableEvents IsNot Nothing Then
            Dim t = ds.Tables.Add("DYNA_TableSettings")
            t.Columns.Add("Owner", GetType(String))
            t.Columns.Add("Name", GetType(String))
            t.Columns.Add("Value", GetType(String))
            For Each pair In tableEvents
                t.Rows.Add("订单", pair.Key, pair.Value)
            Next
        End If
        Dim path = IO.Path.Combine(folder, "orders.xml")
        ' Writing the schema keeps the column types, so 数量 and 金额 load back as Int32, as the
        ' structure export test expects. Derived files such as orders.Structure.txt take the name
        ' orders.
        ds.WriteXml(path, System.Data.XmlWriteMode.WriteSchema)
        Return path
    End Function

    ''' <summary>
    ''' Opens the project in a new main window; until it closes, message boxes (not file dialogs) are closed and their texts collected.
    ''' </summary>
    Friend Shared Function OpenMainForm(ByVal path As String, ByVal messages As List(Of String)) As MainForm
        ' The timer polls every 100 ms on the UI thread while the form lives. On each tick it
        ' closes at most one form that is not the main window, the project property dialog or a
        ' type named DialogForm, and records that form's text first. The loop exits after a close
        ' because closing changes Application.OpenForms, which is being enumerated.
        Dim closer As New Timer With {.Interval = 100}
        AddHandler closer.Tick, Sub()
                                    For Each f As Form In Application.OpenForms
                                        If Not TypeOf f Is MainForm AndAlso Not TypeOf f Is frmProjectProperty AndAlso f.GetType.Name <> "DialogForm" Then
                                            messages.Add(MainWindowTests.MessageText(f))
                                            f.Close()
                                            Exit For
                                        End If
                                    Next
                                End Sub
        closer.Start()
        ' Initialize receives the project path as the argument list before MainForm is
        ' constructed. The closer is already running, so boxes raised while the project opens are
        ' caught.
        GlobalProperties.Initialize(New ObjectModel.ReadOnlyCollection(Of String)({path}))
        Dim form As New MainForm()
        ' Disposing the timer with the form stops it from closing dialogs that belong to later
        ' tests.
        AddHandler form.Disposed, Sub() closer.Dispose()
        form.Show()
        Return form
    End Function

    Friend Shared Function NewFolder() As String
        ' A GUID in "N" format gives a fresh temp folder name of 32 hex digits. Every test deletes
        ' its folder in Finally.
        Return Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N"))).FullName
    End Function

    ''' <summary>
    ''' Types value into the grid cell of the given row and column, as a user does.
    ''' </summary>
    Friend Shared Sub EditCell(ByVal form As MainForm, ByVal row As Integer, ByVal column As String, ByVal value As String)
        ' Makes the cell current, then starts editing with BeginEdit(True), which selects the
        ' text. It sets the editor's text, and EndEdit commits the value through the grid, as a
        ' typed edit would.
        form.Grid.CurrentCell = form.Grid.Rows(row).Cells(column)
        form.Grid.BeginEdit(True)
        form.Grid.EditingControl.Text = value
        form.Grid.EndEdit()
    End Sub

    ''' <summary>
    ''' Whether the drawn grid shows reddish pixels inside the given cell.
    ''' </summary>
    Private Shared Function CellHasRed(ByVal grid As DataGridView, ByVal row As Integer, ByVal column As String) As Boolean
        ' The whole grid is drawn to a bitmap, but only the pixels inside the cell's display
        ' rectangle are scanned. A pixel with R above 150 and G and B below 100 counts as red. A
        ' row that is not displayed gives an empty rectangle, so the result is False.
        Using bmp As New Bitmap(grid.Width, grid.Height)
            grid.DrawToBitmap(bmp, New Rectangle(0, 0, grid.Width, grid.Height))
            Dim r = grid.GetCellDisplayRectangle(grid.Columns(column).Index, row, False)
            For x = r.Left To r.Right - 1
                For y = r.Top To r.Bottom - 1
                    Dim c = bmp.GetPixel(x, y)
                    If c.R > 150 AndAlso c.G < 100 AndAlso c.B < 100 Then Return True
                Next
            Next
        End Using
        Return False
    End Function

    <Fact>
    Public Sub EventCodeSetsTheTitleFillsAColumnOnEditAndColoursNegativeCells()
        Dim folder = NewFolder()
        ' AfterOpenProject sets the title, and DataColChanged sets 金额 to 数量 × 2, so typing 4 gives
        ' 8. DrawCell colours negative 数量 red, so row 1 (-5) is expected to be red and row 0 (now
        ' 4) is not.
        Dim path = WriteProject(folder, New Dictionary(Of String, String) From {
            {"AfterOpenProject", "ApplicationTitle = ""订单管理"""},
            {"DataColChanged", "If e.Col.Name = ""数量"" Then" & vbCrLf & "    e.Row(""金额"") = e.Row(""数量"") * 2" & vbCrLf & "End If"},
            {"DrawCell", "If e.Col IsNot Nothing AndAlso e.Col.Name = ""数量"" AndAlso e.Row(""数量"") < 0 Then e.Style.ForeColor = Color.Red"}})
        Dim messages As New List(Of String)
        Try
            Using form = OpenMainForm(path, messages)
                Assert.Equal("订单管理", form.Text)
                EditCell(form, 0, "数量", "4")
                Assert.Equal(8, GlobalProperties.DataTables("订单").BaseTable.Rows(0)("金额"))
                Assert.True(CellHasRed(form.Grid, 1, "数量"))
                Assert.False(CellHasRed(form.Grid, 0, "数量"))
            End Using
            ' Messages are checked after the form is disposed, so every box raised while the form
            ' lived has been collected.
            Assert.Empty(messages)
        Finally
            Directory.Delete(folder, True)
        End Try
    End Sub

    <Fact>
    Public Sub ASyntaxErrorIsReportedWithItsLineAndTheOtherEventsStillRun()
        Dim folder = NewFolder()
        Dim path = WriteProject(folder, New Dictionary(Of String, String) From {
            {"AfterOpenProject", "ApplicationTitle = ""仍然执行"""},
            {"BeforeShowErrorMessage", "Vars(""报告"") = ""先执行"""},
            {"DataColChanged", "Dim a As Integer = 1" & vbCrLf & "If e.Row(""数量"" > 0 Then" & vbCrLf & "e.Row(""金额"") = 1" & vbCrLf & "End If"}})
        Dim messages As New List(Of String)
        Try
            Using form = OpenMainForm(path, messages)
                Assert.Equal("仍然执行", form.Text)
                Assert.Equal("先执行", GlobalProperties.Vars("报告"))
                EditCell(form, 0, "数量", "4")
                ' The broken DataColChanged never runs, so 金额 stays at its initial 0.
                Assert.Equal(0, GlobalProperties.DataTables("订单").BaseTable.Rows(0)("金额"))
            End Using
            Assert.Single(messages)
            Assert.Contains("DataColChanged 第2行", messages(0))
            Assert.DoesNotContain("AfterOpenProject", messages(0))
        Finally
            Directory.Delete(folder, True)
        End Try
    End Sub

    <Fact>
    Public Sub CodeChangedInTheProjectPropertiesRunsOnceTheyClose()
        Dim folder = NewFolder()
        ' The project starts with no event code, so the first edit leaves 金额 at 0. The code is
        ' then added through the project property dialog.
        Dim path = WriteProject(folder, New Dictionary(Of String, String))
        Dim messages As New List(Of String)
        Try
            Using form = OpenMainForm(path, messages)
                EditCell(form, 0, "数量", "4")
                Assert.Equal(0, GlobalProperties.DataTables("订单").BaseTable.Rows(0)("金额"))
                Dim failure As Exception = Nothing
                ' The ribbon click is expected to stay inside the click while the dialog is open.
                ' The change is therefore made from a timer tick once the dialog is visible. Any
                ' exception is kept in failure and asserted afterwards, rather than thrown from
                ' inside the tick.
                Using timer As New Timer With {.Interval = 100}
                    AddHandler timer.Tick, Sub()
                                               Dim f = Application.OpenForms.OfType(Of frmProjectProperty).FirstOrDefault
                                               If f Is Nothing OrElse Not f.Visible Then Return
                                               timer.Stop()
                                               Try
                                                   SetInGrid(f.PropertyGrid3, "DataColChanged", New EventString("If e.Col.Name = ""数量"" Then e.Row(""金额"") = 10"))
                                               Catch ex As Exception
                                                   failure = ex
                                               End Try
                                               f.Close()
                                           End Sub
                    timer.Start()
                    ' Once the dialog closes, the new DataColChanged is expected to be in force:
                    ' editing 数量 to 5 sets 金额 to 10.
                    MainWindowTests.RibbonButton(form, "项目属性").PerformClick()
                End Using
                Assert.Null(failure)
                EditCell(form, 0, "数量", "5")
                Assert.Equal(10, GlobalProperties.DataTables("订单").BaseTable.Rows(0)("金额"))
            End Using
            Assert.Empty(messages)
        Finally
            Directory.Delete(folder, True)
        End Try
    End Sub

    ''' <summary>
    ''' The item of the property grid showing the property of that name.
    ''' </summary>
    Friend Shared Function FindItem(ByVal grid As PropertyGrid, ByVal name As String) As GridItem
        ' Climbs from the selected item to the root, then walks every item depth first. It returns
        ' the last item whose descriptor has the given name, or Nothing if none matches. The grid
        ' must have a selected item.
        Dim root = grid.SelectedGridItem
        Do While root.Parent IsNot Nothing
            root = root.Parent
        Loop
        Dim found As GridItem = Nothing
        ' walk calls itself through the captured variable, which already holds this lambda by the
        ' time walk(root) runs.
        Dim walk As Action(Of GridItem) = Sub(g)
                                               If g.PropertyDescriptor IsNot Nothing AndAlso g.PropertyDescriptor.Name = name Then found = g
                                               For Each c As GridItem In g.GridItems
                                                   walk(c)
                                               Next
                                           End Sub
        walk(root)
        Return found
    End Function

    ''' <summary>
    ''' Sets a property through the property grid, as the grid's editor does.
    ''' </summary>
    Private Shared Sub SetInGrid(ByVal grid As PropertyGrid, ByVal name As String, ByVal value As Object)
        ' Reads the old value, sets the new one on SelectedObject and selects the item. It then
        ' calls the non-public OnPropertyValueChanged by reflection, so PropertyValueChanged fires
        ' with the old value as after a user edit. The named item must exist, or found is Nothing.
        Dim found = FindItem(grid, name)
        Dim old = found.PropertyDescriptor.GetValue(grid.SelectedObject)
        found.PropertyDescriptor.SetValue(grid.SelectedObject, value)
        grid.SelectedGridItem = found
        GetType(PropertyGrid).GetMethod("OnPropertyValueChanged", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(grid, {New PropertyValueChangedEventArgs(found, old)})
    End Sub

    <Fact>
    Public Sub ARuntimeErrorIsReportedOnceAndACancelledChangeKeepsTheOldValue()
        Dim folder = NewFolder()
        ' DataColChanging cancels every change to 产品, and DataColChanged throws on each 数量 change.
        ' The test expects 产品 to stay PD01 and both quantity edits to be kept. Only one message is
        ' expected although the code throws twice.
        Dim path = WriteProject(folder, New Dictionary(Of String, String) From {
            {"DataColChanging", "If e.Col.Name = ""产品"" Then e.Cancel = True"},
            {"DataColChanged", "If e.Col.Name = ""数量"" Then Throw New InvalidOperationException(""数量出错"")"}})
        Dim messages As New List(Of String)
        Try
            Using form = OpenMainForm(path, messages)
                EditCell(form, 0, "产品", "PD09")
                EditCell(form, 0, "数量", "4")
                EditCell(form, 1, "数量", "6")
                Dim rows = GlobalProperties.DataTables("订单").BaseTable.Rows
                Assert.Equal("PD01", rows(0)("产品"))
                Assert.Equal(4, rows(0)("数量"))
                Assert.Equal(6, rows(1)("数量"))
                ' Messages are pumped for about one second (20 × 50 ms), so any further boxes
                ' appear and are collected before the count is checked.
                For i = 1 To 20
                    Application.DoEvents()
                    Threading.Thread.Sleep(50)
                Next
            End Using
            Assert.Single(messages)
            Assert.Contains("数量出错", messages(0))
        Finally
            Directory.Delete(folder, True)
        End Try
    End Sub

    <Fact>
    Public Sub EventCodeCallsAUserFunctionKeepsVarsRunsATimerAndExportsTheProject()
        Dim folder = NewFolder()
        ' AfterOpenProject calls user function 加倍 with 21, expecting 42, and records whether 订单 is
        ' both the main and the current table. It registers a 50 ms timer in MyTimers that sets 计时
        ' on its first tick, then calls ExportStructure.
        Dim path = WriteProject(folder, New Dictionary(Of String, String) From {
            {"AfterOpenProject", "Vars(""结果"") = Functions.Execute(""加倍"", 21)" & vbCrLf &
                "Vars(""主表"") = (Tables(""订单"") Is MainTable AndAlso CurrentTable Is MainTable AndAlso DataTables(""订单"") IsNot Nothing)" & vbCrLf &
                "Dim t As New Timer With {.Interval = 50}" & vbCrLf &
                "AddHandler t.Tick, Sub()" & vbCrLf & "t.Stop()" & vbCrLf & "Vars(""计时"") = ""到了""" & vbCrLf & "End Sub" & vbCrLf &
                "MyTimers.Add(""计时器"", t)" & vbCrLf & "t.Start()" & vbCrLf &
                "ExportStructure()"}},
            New Dictionary(Of String, String) From {{"加倍", "Return Args(0) * 2"}})
        Dim messages As New List(Of String)
        Try
            Using form = OpenMainForm(path, messages)
                Assert.Equal(42, GlobalProperties.Vars("结果"))
                Assert.Equal(True, GlobalProperties.Vars("主表"))
                Assert.True(GlobalProperties.MyTimers.ContainsKey("计时器"))
                ' Polls up to 40 times, about 2 s, pumping messages so the timer created by the
                ' event code can tick on the UI thread.
                For i = 1 To 40
                    If GlobalProperties.Vars("计时") IsNot Nothing Then Exit For
                    Threading.Thread.Sleep(50)
                    Application.DoEvents()
                Next
                Assert.Equal("到了", GlobalProperties.Vars("计时"))
                ' The structure file is expected beside the project. It holds the table name, then
                ' one line per column: a tab, the column name, a tab, the type name, a tab and the
                ' name again.
                Assert.Equal({"订单", vbTab & "产品" & vbTab & "String" & vbTab & "产品", vbTab & "数量" & vbTab & "Int32" & vbTab & "数量", vbTab & "金额" & vbTab & "Int32" & vbTab & "金额"},
                             File.ReadAllLines(IO.Path.Combine(folder, "orders.Structure.txt")))
                ' The 导出代码 button is expected to write orders.EventCode.vb with each event as a
                ' Public Shared Sub and with the user function bodies.
                MainWindowTests.RibbonButton(form, "导出代码").PerformClick()
                Dim code = File.ReadAllText(IO.Path.Combine(folder, "orders.EventCode.vb"))
                Assert.Contains("Public Shared Sub AfterOpenProject", code)
                Assert.Contains("Return Args(0) * 2", code)
            End Using
            Assert.Empty(messages)
        Finally
            Directory.Delete(folder, True)
        End Try
    End Sub

    <Fact>
    Public Sub ATablesOwnEventCodeRunsAfterTheProjectsForThatTable()
        Dim folder = NewFolder()
        ' The project's DataColChanged sets 金额 to 1, and the table's own code adds 10. A result of
        ' 11 shows the project code ran first; the reverse order would leave 1.
        Dim path = WriteProject(folder, New Dictionary(Of String, String) From {
            {"DataColChanged", "If e.Col.Name = ""数量"" Then e.Row(""金额"") = 1"}}, Nothing, New Dictionary(Of String, String) From {
            {"DataColChanged", "If e.Col.Name = ""数量"" Then e.Row(""金额"") = e.Row(""金额"") + 10"}})
        Dim messages As New List(Of String)
        Try
            Using form = OpenMainForm(path, messages)
                EditCell(form, 0, "数量", "4")
                Assert.Equal(11, GlobalProperties.DataTables("订单").BaseTable.Rows(0)("金额"))
            End Using
            Assert.Empty(messages)
        Finally
            Directory.Delete(folder, True)
        End Try
    End Sub

    <Fact>
    Public Sub AWatchedFileChangedThreeTimesWithinTheDelayRunsFileChangedOnceItIsQuiet()
        Dim folder = NewFolder()
        ' The watched folder and its file exist before watching is switched on, so only the
        ' appends below count as changes.
        Dim watched = Directory.CreateDirectory(IO.Path.Combine(folder, "in")).FullName
        Dim file = IO.Path.Combine(watched, "a.txt")
        IO.File.WriteAllText(file, "0")
        Dim messages As New List(Of String)
        Try
            Using form = OpenMainForm(WriteProject(folder, New Dictionary(Of String, String)), messages)
                ' Through the project property dialog, turns on file watching for the folder with
                ' a 1000 ms delay. FileChanged increments n, and CInt of Nothing gives 0, so the
                ' first run sets 1.
                ProjectJobTests.WithDialog(Of frmProjectProperty)(
                    Sub() MainWindowTests.RibbonButton(form, "项目属性").PerformClick(),
                    Sub(f)
                        SetInGrid(f.PropertyGrid5, "FWEnabled", True)
                        SetInGrid(f.PropertyGrid5, "FWPath", watched)
                        SetInGrid(f.PropertyGrid5, "FWDelay", 1000)
                        SetInGrid(f.PropertyGrid5, "FileChanged", New EventString("Vars(""n"") = CInt(Vars(""n"")) + 1"))
                        f.btnOK.PerformClick()
                    End Sub)
                ' Three appends 300 ms apart each fall inside the 1000 ms delay. n still Nothing
                ' afterwards shows the code has not run yet. After 3 s of quiet, exactly one run
                ' is expected.
                For i = 1 To 3
                    IO.File.AppendAllText(file, "x")
                    RunWindowJobTests.Wait(300)
                Next
                Assert.Null(GlobalProperties.Vars("n"))
                RunWindowJobTests.Wait(3000)
                Assert.Equal(1, GlobalProperties.Vars("n"))
            End Using
            Assert.Empty(messages)
        Finally
            Directory.Delete(folder, True)
        End Try
    End Sub

    <Fact>
    Public Sub TablePropertiesShowAndEditATableEventsCodeKeptBefore()
        Dim folder = NewFolder()
        ' The table event code stored in the project sets 金额 to 5.
        Dim path = WriteProject(folder, New Dictionary(Of String, String), Nothing, New Dictionary(Of String, String) From {
            {"DataColChanged", "If e.Col.Name = ""数量"" Then e.Row(""金额"") = 5"}})
        Dim shown As New List(Of String)
        Try
            Using form = MainWindowTests.OpenMainForm(path)
                ' The dialog is opened twice. The first pass reads the stored code and replaces it
                ' with the version setting 7. The second pass, with Nothing, only reads, which
                ' shows the edit was kept.
                For Each code In {"If e.Col.Name = ""数量"" Then e.Row(""金额"") = 7", Nothing}
                    ProjectJobTests.WithDialog(Of frmDataTableProperty)(
                        Sub() MainWindowTests.RibbonButton(form, "表属性").PerformClick(),
                        Sub(f)
                            ' Selecting the DataColChanged item is expected to load its code into
                            ' txtCode.
                            f.PropertyGrid1.SelectedGridItem = FindItem(f.PropertyGrid1, "DataColChanged")
                            shown.Add(f.txtCode.Text)
                            If code IsNot Nothing Then f.txtCode.Text = code
                            f.btnOK.PerformClick()
                        End Sub)
                Next
                EditCell(form, 0, "数量", "4")
                Assert.Equal(7, GlobalProperties.DataTables("订单").BaseTable.Rows(0)("金额"))
            End Using
            Assert.Equal({"If e.Col.Name = ""数量"" Then e.Row(""金额"") = 5", "If e.Col.Name = ""数量"" Then e.Row(""金额"") = 7"}, shown)
        Finally
            Directory.Delete(folder, True)
        End Try
    End Sub

    <Fact>
    Public Sub DataColChangingReadsTheNewValueAndCancelKeepsTheOldOne()
        Dim folder = NewFolder()
        ' DataColChanging reads e.NewValue and cancels negative quantities. Typing -5 must leave
        ' 3, and typing 9 must be accepted.
        Dim path = WriteProject(folder, New Dictionary(Of String, String) From {
            {"DataColChanging", "If e.Col.Name = ""数量"" AndAlso e.NewValue < 0 Then e.Cancel = True"}})
        Dim messages As New List(Of String)
        Try
            Using form = OpenMainForm(path, messages)
                Dim rows = GlobalProperties.DataTables("订单").BaseTable.Rows
                EditCell(form, 0, "数量", "-5")
                Assert.Equal(3, rows(0)("数量"))
                EditCell(form, 0, "数量", "9")
                Assert.Equal(9, rows(0)("数量"))
            End Using
            Assert.Empty(messages)
        Finally
            Directory.Delete(folder, True)
        End Try
    End Sub

    <Fact>
    Public Sub ARowBegunWhileDataRowAddingCancelsIsNotAddedAndOneItLetsThroughIs()
        Dim folder = NewFolder()
        ' Project code appends each added row's 数量 to 加. The table's DataRowAdding cancels while
        ' 拒绝 is true.
        Dim path = WriteProject(folder, New Dictionary(Of String, String) From {
            {"DataRowAdded", "Vars(""加"") = Vars(""加"") & e.Row(""数量"")"}}, Nothing, New Dictionary(Of String, String) From {
            {"DataRowAdding", "If Vars(""拒绝"") Then e.Cancel = True"}})
        Dim messages As New List(Of String)
        Try
            Using form = OpenMainForm(path, messages)
                Dim grid = form.Grid
                ' The first pass refuses new rows and the second lets them through. In each pass,
                ' 数量 is typed in the new row and Tab moves to 金额. On the allowed pass, Enter then
                ' ends the row. On the refused pass, moving to row 0 leaves the new row instead.
                For Each refuse In {True, False}
                    GlobalProperties.Vars("拒绝") = refuse
                    For Each cell In {"数量", "金额"}
                        ' For 数量 the new row is chosen. For 金额 the row stays where the Tab left
                        ' the current cell.
                        grid.CurrentCell = grid.Rows(If(cell = "数量", grid.NewRowIndex, grid.CurrentCell.RowIndex)).Cells(cell)
                        grid.BeginEdit(True)
                        grid.EditingControl.Text = If(refuse, "2", "4")
                        ' &H100 is WM_KEYDOWN. PreProcessMessage must return True, meaning the key
                        ' was handled.
                        If cell = "数量" OrElse Not refuse Then Assert.True(grid.EditingControl.PreProcessMessage(Message.Create(grid.EditingControl.Handle, &H100, New IntPtr(If(cell = "数量", Keys.Tab, Keys.Enter)), IntPtr.Zero)))
                    Next
                    If refuse Then grid.CurrentCell = grid.Rows(0).Cells("产品")
                    ' Each entry holds a row's 数量 and 金额. A refused row must not appear, and the
                    ' allowed row shows "4 4" because 4 was typed in both cells.
                    Assert.Equal(If(refuse, {"3 0", "-5 0"}, {"3 0", "-5 0", "4 4"}), ExtendTableJobTests.Shown(grid, "数量", "金额"))
                Next
                ' Three base rows, with 加 set to "4" only, show that DataRowAdded ran once, for
                ' the allowed row.
                Assert.Equal(3, GlobalProperties.DataTables("订单").BaseTable.Rows.Count)
                Assert.Equal("4", GlobalProperties.Vars("加"))
            End Using
            Assert.Empty(messages)
        Finally
            Directory.Delete(folder, True)
        End Try
    End Sub

    <Fact>
    Public Sub AFunctionAddedOrChangedInUserFunctionsCanBeCalledOnceTheScreenCloses()
        Dim folder = NewFolder()
        ' Function One returns 1. In the dialog, One is changed to return 2. Dbl is added, with
        ' the name prompt answered, and its body is typed after the add. When the dialog closes,
        ' both are expected to be callable: One() gives 2 and Dbl(21) gives 42.
        Dim path = WriteProject(folder, New Dictionary(Of String, String), New Dictionary(Of String, String) From {{"One", "Return 1"}})
        Try
            Using form = MainWindowTests.OpenMainForm(path)
                ProjectJobTests.WithDialog(Of frmUserFunctions)(
                    Sub() MainWindowTests.RibbonButton(form, "自定义函数").PerformClick(),
                    Sub(f)
                        f.btnEdit.PerformClick()
                        f.RichTextBox1.Text = "Return 2"
                        ProjectJobTests.Answer("Dbl", Sub() f.btnAdd.PerformClick())
                        f.RichTextBox1.Text = "Return Args(0) * 2"
                    End Sub)
                Assert.Equal(2, GlobalProperties.Functions.Execute("One"))
                Assert.Equal(42, GlobalProperties.Functions.Execute("Dbl", 21))
            End Using
        Finally
            Directory.Delete(folder, True)
        End Try
    End Sub

End Class
