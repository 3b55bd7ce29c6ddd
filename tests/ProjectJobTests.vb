Imports System.Drawing
Imports System.IO
Imports Evvivia

<Collection("GlobalProperties")>
Public Class ProjectJobTests

    ''' <summary>
    ''' Writes a one-table project as orders.xml into its own folder. Tests can then put
    ''' Attachments, extra files and backup folders beside it and remove everything with one
    ''' recursive delete. The backup and publish names below derive from orders.
    ''' </summary>
    Private Shared Function WriteProject(ByVal folder As String) As String
        Dim ds As New System.Data.DataSet("Project")
        ds.Tables.Add("订单").Columns.Add("产品", GetType(String))
        ds.Tables("订单").Rows.Add("PD01")
        Dim path = IO.Path.Combine(folder, "orders.xml")
        ds.WriteXml(path, System.Data.XmlWriteMode.WriteSchema)
        Return path
    End Function

    ''' <summary>Runs drive on the first open dialog of type T once it shows, while click blocks.</summary>
    Friend Shared Sub WithDialog(Of T As Form)(ByVal click As Action, ByVal drive As Action(Of T))
        Dim failure As Exception = Nothing
        ScreenWatchdog.Awaited = GetType(T).Name
        ' A Windows Forms timer ticks through whatever message loop is running, including the
        ' modal loop the dialog starts inside click. This lets the handler poll every 100 ms for
        ' the first visible T from within that loop.
        Using timer As New Timer With {.Interval = 100}
            AddHandler timer.Tick, Sub()
                                       Dim f = Application.OpenForms.OfType(Of T).FirstOrDefault
                                       If f Is Nothing OrElse Not f.Visible Then Return
                                       ' The timer stops before drive so drive runs only once;
                                       ' nested dialogs that drive opens are handled by their own
                                       ' Answer, Dismiss or WithDialog timers.
                                       timer.Stop()
                                       Try
                                           drive(f)
                                       Catch ex As Exception
                                           failure = ex
                                       End Try
                                       ' If drive left the dialog open, it is closed here so the
                                       ' modal call inside click returns.
                                       If f.Visible Then f.Close()
                                   End Sub
            timer.Start()
            click()
        End Using
        If failure IsNot Nothing Then Throw New Exception("dialog", failure)
    End Sub

    Private Shared Function TempFolder() As String
        Return Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N"))).FullName
    End Function

    ''' <summary>Sets a property shown in grid as the user does, raising the grid's PropertyValueChanged.</summary>
    Friend Shared Sub SetInGrid(ByVal grid As PropertyGrid, ByVal name As String, ByVal value As Object)
        ' PropertyDescriptor.SetValue changes the selected object but raises no grid event. The
        ' protected OnPropertyValueChanged is therefore invoked by reflection with the item and
        ' its old value, so the dialog's handlers get the same notice a user edit gives. A name
        ' the grid doesn't show leaves item Nothing and throws.
        Dim item = FindItem(grid, name)
        Dim pd = item.PropertyDescriptor
        Dim owner = grid.SelectedObject
        Dim old = pd.GetValue(owner)
        pd.SetValue(owner, value)
        grid.SelectedGridItem = item
        GetType(PropertyGrid).GetMethod("OnPropertyValueChanged", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(grid, {New PropertyValueChangedEventArgs(item, old)})
    End Sub

    Private Shared Function FindItem(ByVal grid As PropertyGrid, ByVal name As String) As GridItem
        ' The search climbs to the root so it covers every category, not just the selected item's
        ' branch; the grid must have a selected item.
        Dim root = grid.SelectedGridItem
        Do While root.Parent IsNot Nothing
            root = root.Parent
        Loop
        Dim found As GridItem = Nothing
        ' Category rows carry no descriptor and are skipped. walk is assigned before its first
        ' call, so its recursive calls see it. A later match overwrites an earlier one. Nothing
        ' means the grid doesn't show the property, which the tests use to check which sheet a
        ' property is on.
        Dim walk As Action(Of GridItem) = Sub(g)
                                               If g.PropertyDescriptor IsNot Nothing AndAlso g.PropertyDescriptor.Name = name Then found = g
                                               For Each c As GridItem In g.GridItems
                                                   walk(c)
                                               Next
                                           End Sub
        walk(root)
        Return found
    End Function

    <Fact>
    Public Sub AProjectSettingChangedInProjectPropertiesShowsAtOnceAndAfterReopening()
        Dim folder = TempFolder()
        Dim path = WriteProject(folder)
        Try
            Using form = MainWindowTests.OpenMainForm(path)
                ' A fresh project starts maximized, so turning MaxForm off below is a real change.
                Assert.True(SharedState._projectSettings.MaxForm)
                WithDialog(Of frmProjectProperty)(
                    Sub() MainWindowTests.RibbonButton(form, "项目属性").PerformClick(),
                    Sub(f)
                        ' FormWidth is on the first sheet and Initialize is not; Initialize is set
                        ' through PropertyGrid2 below.
                        Assert.NotNull(FindItem(f.PropertyGrid1, "FormWidth"))
                        Assert.Null(FindItem(f.PropertyGrid1, "Initialize"))
                        SetInGrid(f.PropertyGrid1, "MaxForm", False)
                        SetInGrid(f.PropertyGrid1, "FormWidth", 640)
                        SetInGrid(f.PropertyGrid1, "FormHeight", 480)
                        SetInGrid(f.PropertyGrid2, "Initialize", New EventString("Vars(""a"") = 1"))
                        ' txtCode2 shows the new event code because SetInGrid raised
                        ' PropertyValueChanged.
                        Assert.Equal("Vars(""a"") = 1", f.txtCode2.Text)
                        f.btnOK.PerformClick()
                    End Sub)
                ' OK applies the settings to the running window at once: it is no longer maximized
                ' and is sized 640×480.
                Assert.Equal(FormWindowState.Normal, form.WindowState)
                Assert.Equal(New Drawing.Size(640, 480), form.Size)
                form.Close()
            End Using
            ' The second open reads the settings back from the project. The changed ones are kept,
            ' MaximizeBox is still at its default True, and the event code has round-tripped
            ' through its string form.
            Using form = MainWindowTests.OpenMainForm(path)
                Assert.Equal(New Drawing.Size(640, 480), form.Size)
                Assert.False(SharedState._projectSettings.MaxForm)
                Assert.True(SharedState._projectSettings.MaximizeBox)
                Assert.Equal("Vars(""a"") = 1", SharedState._projectSettings.Initialize.ToString)
            End Using
        Finally
            Directory.Delete(folder, True)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the project and sets a daily backup into folder in 项目属性, 确定.
    ''' </summary>
    Private Shared Sub SetDailyBackup(ByVal path As String, ByVal folder As String)
        Using form = MainWindowTests.OpenMainForm(path)
            WithDialog(Of frmProjectProperty)(
                Sub() MainWindowTests.RibbonButton(form, "项目属性").PerformClick(),
                Sub(f)
                    SetInGrid(f.PropertyGrid6, "BackupPath", folder)
                    SetInGrid(f.PropertyGrid6, "BackPeriod", PeriodEnum.Day)
                    f.btnOK.PerformClick()
                End Sub)
            form.Close()
        End Using
    End Sub

    <Fact>
    Public Sub ABackupSetInProjectPropertiesIsWrittenOnOpeningOncePerPeriodWithTheAttachments()
        Dim folder = TempFolder()
        Dim path = WriteProject(folder)
        Directory.CreateDirectory(IO.Path.Combine(folder, "Attachments"))
        File.WriteAllText(IO.Path.Combine(folder, "Attachments", "a.txt"), "a")
        Dim bak = IO.Path.Combine(folder, "bak")
        Try
            SetDailyBackup(path, bak)
            ' The expected name is the project file's name without .xml, an underscore and today's
            ' date as yyyyMMdd. The attachments go into a folder with the same name plus
            ' _Attachments.
            Dim name = "orders_" & Date.Now.ToString("yyyyMMdd")
            ' On the first pass the open writes the backup. bak is then deleted, and the second
            ' open on the same day writes nothing, so the once-per-day rule does not depend on
            ' finding the earlier backup file.
            For Each written In {True, False}
                Using form = MainWindowTests.OpenMainForm(path)
                    form.Close()
                End Using
                Assert.Equal(written, File.Exists(IO.Path.Combine(bak, name & ".xml")))
                Assert.Equal(written, File.Exists(IO.Path.Combine(bak, name & "_Attachments", "a.txt")))
                If written Then Directory.Delete(bak, True)
            Next
        Finally
            Directory.Delete(folder, True)
        End Try
    End Sub

    <Fact>
    Public Sub ABackupFolderThatCannotTakeTheBackupIsReportedAndTheProjectOpens()
        Dim folder = TempFolder()
        Dim path = WriteProject(folder)
        Dim attachments = Directory.CreateDirectory(IO.Path.Combine(folder, "Attachments")).FullName
        File.WriteAllText(IO.Path.Combine(attachments, "a.txt"), "a")
        Try
            SetDailyBackup(path, attachments)
            ' The attachment folder cannot take a copy of itself
            Dim messages As New List(Of String)
            ' The failure must show as a message containing 无法备份, while the project still opens
            ' with its one table page.
            Using form = EventCodeJobTests.OpenMainForm(path, messages)
                Assert.Equal(1, form.tabControl1.TabPages.Count)
            End Using
            Assert.Contains(messages, Function(m) m.Contains("无法备份"))
        Finally
            Directory.Delete(folder, True)
        End Try
    End Sub

    <Fact>
    Public Sub ALookAndFeelChangeShowsInTheGridAndIsKeptWithTheProject()
        Dim folder = TempFolder()
        Dim path = WriteProject(folder)
        Try
            Using form = MainWindowTests.OpenMainForm(path)
                WithDialog(Of frmLookAndFeelProperty)(
                    Sub() MainWindowTests.RibbonButton(form, "表格外观").PerformClick(),
                    Sub(f)
                        ' GridLineDirection is not on the first sheet; it is set through
                        ' PropertyGrid2 below.
                        Assert.Null(FindItem(f.PropertyGrid1, "GridLineDirection"))
                        SetInGrid(f.PropertyGrid1, "BackColor", Color.Yellow)
                        ' Apply leaves the dialog open and shows the colour in the main grid at
                        ' once.
                        f.btnApply.PerformClick()
                        Assert.True(f.Visible)
                        Assert.Equal(Color.Yellow, form.Grid.DefaultCellStyle.BackColor)
                        SetInGrid(f.PropertyGrid1, "BackColor", Color.Red)
                        ' Cancelling changes goes back to the last applied value, Yellow, not to
                        ' the colour the project started with.
                        f.btnCancelChanges.PerformClick()
                        Assert.Equal(Color.Yellow, FindItem(f.PropertyGrid1, "BackColor").Value)
                        f.PropertyGrid1.SelectedGridItem = FindItem(f.PropertyGrid1, "BackColor")
                        f.PropertyGrid1.ResetSelectedProperty()
                        ' The reset value is compared as ARGB because Color equality also compares
                        ' whether a value is a named colour, so a white built from numbers would
                        ' not equal Color.White.
                        Assert.Equal(Color.White.ToArgb, CType(FindItem(f.PropertyGrid1, "BackColor").Value, Color).ToArgb)
                        SetInGrid(f.PropertyGrid1, "BackColor", Color.Yellow)
                        SetInGrid(f.PropertyGrid2, "GridLineDirection", GridLineDirectionEnum.Horizontal)
                        ' OK applies both sheets and closes the dialog; horizontal-only lines show
                        ' as SingleHorizontal cell borders.
                        f.btnOK.PerformClick()
                        Assert.False(f.Visible)
                    End Sub)
                Assert.Equal(DataGridViewCellBorderStyle.SingleHorizontal, form.Grid.CellBorderStyle)
                form.Close()
            End Using
            ' Reopening shows that both the colour and the line style were kept with the project.
            Using form = MainWindowTests.OpenMainForm(path)
                Assert.Equal(Color.Yellow, form.Grid.DefaultCellStyle.BackColor)
                Assert.Equal(DataGridViewCellBorderStyle.SingleHorizontal, form.Grid.CellBorderStyle)
            End Using
        Finally
            Directory.Delete(folder, True)
        End Try
    End Sub

    ''' <summary>Sets the look's properties (name, value) on 表格外观's own sheets, then 确定.</summary>
    Private Shared Sub SetLook(ByVal form As MainForm, ByVal ParamArray settings As Object())
        WithDialog(Of frmLookAndFeelProperty)(
            Sub() MainWindowTests.RibbonButton(form, "表格外观").PerformClick(),
            Sub(f)
                For i = 0 To settings.Length - 1 Step 2
                    SetInGrid(If(FindItem(f.PropertyGrid1, CStr(settings(i))) Is Nothing, f.PropertyGrid2, f.PropertyGrid1), CStr(settings(i)), settings(i + 1))
                Next
                f.btnOK.PerformClick()
            End Sub)
    End Sub

    ''' <summary>Whether the grid as drawn shows colour c (or near it, as text is smoothed) in cell (col -1: the row's header) of row.</summary>
    Private Shared Function Shows(ByVal grid As DataGridView, ByVal row As Integer, ByVal col As Integer, ByVal c As Color) As Boolean
        ' A column below 0 builds the header rectangle by hand from the left edge, the row's top,
        ' the header width and the row height. A row that isn't displayed gives an empty
        ' rectangle, so nothing is scanned and the result is False.
        Dim r = If(col < 0, New Rectangle(0, grid.GetRowDisplayRectangle(row, False).Y, grid.RowHeadersWidth, grid.Rows(row).Height), grid.GetCellDisplayRectangle(col, row, False))
        Using bmp As New Bitmap(grid.Width, grid.Height)
            ' The whole grid is drawn to a bitmap, so the check sees the colours as painted, not
            ' as set in styles.
            grid.DrawToBitmap(bmp, New Rectangle(0, 0, grid.Width, grid.Height))
            For x = r.Left To r.Right - 1
                For y = r.Top To r.Bottom - 1
                    Dim p = bmp.GetPixel(x, y)
                    ' A pixel matches when its summed R, G and B differences stay under 100.
                    ' Against blue (0, 0, 255), a smoothed pixel (30, 30, 220) gives 30 + 30 + 35
                    ' = 95 and counts. One matching pixel is enough.
                    If Math.Abs(CInt(p.R) - c.R) + Math.Abs(CInt(p.G) - c.G) + Math.Abs(CInt(p.B) - c.B) < 100 Then Return True
                Next
            Next
        End Using
        Return False
    End Function

    <Fact>
    Public Sub RowNumbersShowInTheColourOfTheirRowsStateAfterOKAndAfterReopening()
        Dim path = MainGridJobTests.WriteOrders()
        Try
            Using form = MainWindowTests.OpenMainForm(path)
                SetLook(form, "UnchangedRowHeaderForeColor", Color.Blue, "ModifiedRowHeaderForeColor", Color.Lime, "LockedRowHeaderForeColor", Color.Magenta)
                Dim grid = form.Grid
                ' Row 1 gets an edit, a new row is typed at the end, and row 2 is then locked,
                ' giving one row for each coloured state.
                MainGridJobTests.TypeInto(grid, 1, "Qty", "5", Keys.Enter)
                MainGridJobTests.TypeInto(grid, grid.NewRowIndex, "Product", "Cog", Keys.Enter)
                grid.CurrentCell = grid.Rows(2).Cells("Product")
                MainWindowTests.RibbonButton(form, "锁定行").PerformClick()
                Assert.True(Shows(grid, 0, -1, Color.Blue))
                Assert.True(Shows(grid, 1, -1, Color.Lime))
                Assert.True(Shows(grid, 2, -1, Color.Magenta))
                Assert.True(Shows(grid, 4, -1, Color.Red))
                form.Close()
            End Using
            ' After reopening, the edited row counts as unchanged again and shows blue, while the
            ' lock is kept and row 2 stays magenta.
            Using form = MainWindowTests.OpenMainForm(path)
                Assert.True(Shows(form.Grid, 1, -1, Color.Blue))
                Assert.True(Shows(form.Grid, 2, -1, Color.Magenta))
                Assert.True(Shows(form.Grid, 4, -1, Color.Blue))
                ' With line numbers turned off, the blue of row 1's number is gone.
                SetLook(form, "ShowLineNumber", False)
                Assert.False(Shows(form.Grid, 1, -1, Color.Blue))
                Assert.True(Shows(form.Grid, 2, -1, Color.Black))
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub TheCurrentRowTheCurrentCellAndACellChangedSinceSavingShowTheirColours()
        Dim path = MainGridJobTests.WriteOrders()
        Try
            Using form = MainWindowTests.OpenMainForm(path)
                SetLook(form, "CurrentRowBackColor", Color.Red, "FocusBackColor", Color.Blue, "ModifiedCellBackColor", Color.Lime)
                Dim grid = form.Grid
                MainGridJobTests.TypeInto(grid, 1, "Qty", "5", Keys.Enter)
                ' Enter after the edit moves down one row. CurrentCellAddress is (column, row), so
                ' (2, 2) is the Qty cell of row 2, while the edit sits in row 1.
                Assert.Equal(New Point(2, 2), grid.CurrentCellAddress)
                ' The focused cell takes the focus colour, the other cells of its row take the
                ' current-row colour, and other rows take neither.
                Assert.True(Shows(grid, 2, 2, Color.Blue))
                Assert.True(Shows(grid, 2, 0, Color.Red))
                Assert.False(Shows(grid, 0, 0, Color.Red))
                ' Only the edited cell is marked, not the rest of its row, and saving from the
                ' application menu clears the mark.
                Assert.True(Shows(grid, 1, 2, Color.Lime))
                Assert.False(Shows(grid, 1, 0, Color.Lime))
                form.Ribbon.Ribbon.ApplicationMenu.Items.Cast(Of ToolStripItem).Single(Function(i) i.Text = "保存").PerformClick()
                Assert.False(Shows(grid, 1, 2, Color.Lime))
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub

    ''' <summary>Answers the input box that click opens with text, and closes a message shown after it.</summary>
    Friend Shared Function Answer(ByVal text As String, ByVal click As Action) As Boolean
        ScreenWatchdog.Awaited = "the input box"
        ' The form on top at call time is taken as the owner; any other visible form that becomes
        ' last in OpenForms is a box that click opened.
        Dim owner = Application.OpenForms(Application.OpenForms.Count - 1)
        Dim answered = False
        Dim messaged = False
        Using timer As New Timer With {.Interval = 100}
            AddHandler timer.Tick, Sub()
                                       Dim box = Application.OpenForms(Application.OpenForms.Count - 1)
                                       If box Is owner OrElse Not box.Visible Then Return
                                       ' The first new form is the input box; any later one is
                                       ' taken as the message shown after answering, and is
                                       ' closed.
                                       If answered Then
                                           messaged = True
                                           box.Close()
                                           Return
                                       End If
                                       ' answered is set before the click because the click can
                                       ' show the message modally from inside this tick. Ticks
                                       ' then keep arriving in that nested loop and must close the
                                       ' message rather than answer it again.
                                       answered = True
                                       ' The text field may sit inside containers, so all nested
                                       ' controls are searched; the box needs a TextBox and a
                                       ' Button as its AcceptButton.
                                       AllControls(box).OfType(Of TextBox).First.Text = text
                                       CType(box.AcceptButton, Button).PerformClick()
                                   End Sub
            timer.Start()
            click()
        End Using
        Return messaged
    End Function

    ''' <summary>Closes a message that click shows; True when there was one.</summary>
    Private Shared Function Dismiss(ByVal click As Action) As Boolean
        ' Every new visible form on top is closed, not just the first, and one is enough for True.
        Dim owner = Application.OpenForms(Application.OpenForms.Count - 1)
        Dim messaged = False
        Using timer As New Timer With {.Interval = 100}
            AddHandler timer.Tick, Sub()
                                       Dim box = Application.OpenForms(Application.OpenForms.Count - 1)
                                       If box Is owner OrElse Not box.Visible Then Return
                                       messaged = True
                                       box.Close()
                                   End Sub
            timer.Start()
            click()
        End Using
        Return messaged
    End Function

    Friend Shared Function AllControls(ByVal parent As Control) As IEnumerable(Of Control)
        ' The walk is depth first, with each control before its children: a panel holding a text
        ' box yields the panel, then the text box.
        Return parent.Controls.Cast(Of Control).SelectMany(Function(c) {c}.Concat(AllControls(c)))
    End Function

    <Fact>
    Public Sub AUserFunctionIsAddedEditedRenamedAndDeletedAndKeptWithTheProject()
        Dim folder = TempFolder()
        Dim path = WriteProject(folder)
        Try
            Using form = MainWindowTests.OpenMainForm(path)
                WithDialog(Of frmUserFunctions)(
                    Sub() MainWindowTests.RibbonButton(form, "自定义函数").PerformClick(),
                    Sub(f)
                        ' Two functions are added through the input box. The editor is left open
                        ' on the second, Half, so the code typed next belongs to it.
                        Answer("Twice", Sub() f.btnAdd.PerformClick())
                        Answer("Half", Sub() f.btnAdd.PerformClick())
                        Assert.False(f.RichTextBox1.ReadOnly)
                        f.RichTextBox1.Text = "Return Args(0) / 2"
                        ' Index 1 holds Twice, not Half, as the later checks show: after it is
                        ' renamed to Double, Half still exists with its own code. Changing the
                        ' selection keeps Half's code and locks the editor until btnEdit is
                        ' clicked.
                        f.ListBox1.SelectedIndex = 1
                        Assert.True(f.RichTextBox1.ReadOnly)
                        f.btnEdit.PerformClick()
                        f.RichTextBox1.Text = "Return Args(0) * 2"
                        ' Renaming to the taken name Half is refused with a message; Double is
                        ' accepted without one.
                        Assert.True(Answer("Half", Sub() f.btnRename.PerformClick()))
                        Assert.False(Answer("Double", Sub() f.btnRename.PerformClick()))
                        f.ListBox1.SelectedIndex = f.ListBox1.FindStringExact("Half")
                        Assert.Equal("Return Args(0) / 2", f.RichTextBox1.Text)
                        ' Deleting Half leaves only Double, whose name and code must survive
                        ' closing and reopening.
                        f.btnDelete.PerformClick()
                    End Sub)
                form.Close()
            End Using
            Using form = MainWindowTests.OpenMainForm(path)
                Dim rows = GlobalProperties.Functions.Table.Rows
                Assert.Equal(1, rows.Count)
                Assert.Equal("Double", rows(0)("Name"))
                Assert.Equal("Return Args(0) * 2", rows(0)("Code"))
            End Using
        Finally
            Directory.Delete(folder, True)
        End Try
    End Sub

    <Fact>
    Public Sub ACodeSnippetIsSavedUnderItsCategoryAndATakenNameIsRefused()
        Dim folder = TempFolder()
        Try
            Using form = MainWindowTests.OpenMainForm(WriteProject(folder))
                ' The same category and name are saved twice with different code. The first save
                ' ends with OK and no message; the second is refused with a message and no OK, and
                ' Button2 leaves the dialog.
                For Each code In {"MessageBox.Show(1)", "MessageBox.Show(2)"}
                    WithDialog(Of frmCodeManager)(
                        Sub() MainWindowTests.RibbonButton(form, "代码片段").PerformClick(),
                        Sub(f)
                            f.cmbCategory.Text = "提示"
                            f.txtName.Text = "显示"
                            f.txtCode.Text = code
                            Assert.Equal(code.EndsWith("2)"), Dismiss(Sub() f.Button1.PerformClick()))
                            Assert.Equal(code.EndsWith("1)"), f.DialogResult = DialogResult.OK)
                            If code.EndsWith("2)") Then f.Button2.PerformClick()
                        End Sub)
                Next
                Dim rows = frmCodeManager.Snippets.Rows
                Assert.Equal(1, rows.Count)
                ' Only the first code is stored, as category, name and code in that order.
                Assert.Equal({"提示", "显示", "MessageBox.Show(1)"}, rows(0).ItemArray)
            End Using
        Finally
            Directory.Delete(folder, True)
        End Try
    End Sub

    <Fact>
    Public Sub APublishWritesTheProgramTheProjectAndTheListedFilesIntoItsFolder()
        Dim folder = TempFolder()
        Dim path = WriteProject(folder)
        Dim extra = Directory.CreateDirectory(IO.Path.Combine(folder, "资料")).FullName
        File.WriteAllText(IO.Path.Combine(extra, "说明.txt"), "x")
        File.WriteAllText(IO.Path.Combine(folder, "readme.txt"), "y")
        Dim exe = IO.Path.Combine(folder, "out", "订单.exe")
        Try
            Using form = MainWindowTests.OpenMainForm(path)
                WithDialog(Of frmPublish)(
                    Sub() MainWindowTests.RibbonButton(form, "发布").PerformClick(),
                    Sub(f)
                        ' The default target is a 发布 folder beside the project, with an exe named
                        ' after the project file.
                        Assert.Equal(IO.Path.Combine(folder, "发布", "orders.exe"), f.txtFileName.Text)
                        f.txtFileName.Text = exe
                        ' A title with embedded double quotes, which must read back unchanged
                        ' below.
                        f.txtAssemblyTitle.Text = "订单""管理"""
                        f.txtAssemblyVersion.Text = "2.1.0.0"
                        ' readme.txt is added through the file picker and the 资料 folder straight
                        ' into the list; a folder's files must come out under a folder of the same
                        ' name.
                        FtpJobTests.PickFile(IO.Path.Combine(folder, "readme.txt"), Sub() f.btnAddFile.PerformClick())
                        f.lstFiles.Items.Add(extra)
                        f.btnPublish.PerformClick()
                        Assert.Equal(DialogResult.OK, f.DialogResult)
                    End Sub)
                Dim out = IO.Path.GetDirectoryName(exe)
                ' Besides the project and the listed files, the output holds the program,
                ' Stubs.dll and a config named after the chosen exe.
                For Each name In {"Evvivia.exe", "Stubs.dll", "订单.exe.config", "orders.xml", "readme.txt", IO.Path.Combine("资料", "说明.txt")}
                    Assert.True(File.Exists(IO.Path.Combine(out, name)), name)
                Next
                ' GetAssemblyName reads the version from the written file's metadata, so the typed
                ' version must have been stamped into it.
                Assert.Equal(New Version(2, 1, 0, 0), Reflection.AssemblyName.GetAssemblyName(exe).Version)
                ' Opening 发布 again must bring back the exe path, the quoted title and both listed
                ' entries.
                WithDialog(Of frmPublish)(
                    Sub() MainWindowTests.RibbonButton(form, "发布").PerformClick(),
                    Sub(f)
                        Assert.Equal(exe, f.txtFileName.Text)
                        Assert.Equal("订单""管理""", f.txtAssemblyTitle.Text)
                        Assert.Equal(2, f.lstFiles.Items.Count)
                    End Sub)
            End Using
        Finally
            Directory.Delete(folder, True)
        End Try
    End Sub

    <Fact>
    Public Sub UserStylesAreAddedEditedAndAcceptedIntoTheGridCellsAndRestoreOrCancelDropsTheRest()
        Dim folder = TempFolder()
        Dim path = WriteProject(folder)
        Try
            Using form = MainWindowTests.OpenMainForm(path)
                WithDialog(Of frmUserStyleEditor)(
                    Sub() MainWindowTests.RibbonButton(form, "自定义样式").PerformClick(),
                    Sub(f)
                        ' The first style is given bold and red, and Accept puts it into the
                        ' current table's grid at once.
                        f.btnAdd.PerformClick()
                        SetInGrid(f.PropertyGrid1, "FontBold", True)
                        SetInGrid(f.PropertyGrid1, "BackColor", Color.Red)
                        f.btnAccept.PerformClick()
                        Assert.True(GlobalProperties.CurrentTable.Grid.DefaultCellStyle.Font.Bold)
                        f.btnAdd.PerformClick()
                        Assert.Equal(2, f.ListBox1.Items.Count)
                        ' Restore drops the second, unaccepted style and keeps the accepted one
                        ' with its bold; the third added style is then dropped by Cancel.
                        f.btnRestore.PerformClick()
                        Assert.Equal(1, f.ListBox1.Items.Count)
                        Assert.Equal(True, FindItem(f.PropertyGrid1, "FontBold").Value)
                        f.btnAdd.PerformClick()
                        f.btnCancel.PerformClick()
                    End Sub)
                form.Close()
            End Using
            Using form = MainWindowTests.OpenMainForm(path)
                Dim rows = frmUserStyleEditor.Styles.Rows
                Assert.Equal(1, rows.Count)
                ' The single stored style carries the name 样式1, given on adding, and holds its
                ' colour as an ARGB integer; after reopening, the grid shows it again.
                Assert.Equal({"样式1", True, Color.Red.ToArgb}, {rows(0)("Name"), rows(0)("FontBold"), rows(0)("BackColor")})
                Dim style = GlobalProperties.CurrentTable.Grid.DefaultCellStyle
                Assert.Equal({True, Color.Red.ToArgb}, {style.Font.Bold, style.BackColor.ToArgb})
            End Using
        Finally
            Directory.Delete(folder, True)
        End Try
    End Sub

    <Fact>
    Public Sub AnEmptyOrTakenProjectNameIsRefused()
        Dim folder = TempFolder()
        Dim path = WriteProject(folder)
        Try
            Using form = MainWindowTests.OpenMainForm(path)
                WithDialog(Of frmNewFile)(
                    Sub() MainWindowTests.RibbonButton(form, "新建项目").PerformClick(),
                    Sub(f)
                        ' Without its own folder, the new project would go straight beside
                        ' orders.xml.
                        f.chkCreateFolder.Checked = False
                        f.txtFolder.Text = folder
                        ' A name made only of a space is refused like an empty one, and orders is
                        ' refused because it is taken. Each refusal shows a message and leaves
                        ' DialogResult at None.
                        f.txtName.Text = " "
                        Assert.True(Dismiss(Sub() f.btnOK.PerformClick()))
                        f.txtName.Text = "orders"
                        Assert.True(Dismiss(Sub() f.btnOK.PerformClick()))
                        Assert.Equal(DialogResult.None, f.DialogResult)
                        f.btnCancel.PerformClick()
                    End Sub)
                ' After cancelling, the open project is unchanged and the folder holds only
                ' orders.xml, so nothing was written.
                Assert.Equal(path, GlobalProperties.ProjectFile)
                Assert.Equal(1, Directory.GetFiles(folder).Length)
            End Using
        Finally
            Directory.Delete(folder, True)
        End Try
    End Sub

    <Fact>
    Public Sub RowsTypedInTheNewProjectsStructureEditorWithTabOrLeftByAClickAreEachKept()
        Dim folder = TempFolder()
        Try
            Using form = MainWindowTests.OpenMainForm(WriteProject(folder))
                WithDialog(Of frmNewFile)(
                    Sub() MainWindowTests.RibbonButton(form, "新建项目").PerformClick(),
                    Sub(f)
                        f.txtFolder.Text = folder
                        f.txtName.Text = "库存"
                        Dim grid = f.StructureEditor1.C1FlexGrid1
                        For Each name In {"Code", "Amount", "Note"}
                            ' Each name is typed into the new row's 名称 cell and left with Tab, and
                            ' the type cell reached then defaults to 字符型.
                            MainGridJobTests.TypeInto(grid, grid.NewRowIndex, "名称", name, Keys.Tab)
                            Assert.Equal("字符型", grid.CurrentCell.FormattedValue)
                            MainGridJobTests.TypeInto(grid, 0, "", Nothing, Keys.Tab)
                        Next
                        ' The last row gets 整数型 and is left by a click on another row instead of a
                        ' key, which must keep it too.
                        MainGridJobTests.TypeInto(grid, grid.NewRowIndex, "名称", "Qty", Keys.Tab)
                        MainGridJobTests.TypeInto(grid, grid.CurrentCell.RowIndex, "类型", "整数型", Keys.None)
                        MainGridJobTests.ClickCell(grid, 0, "名称")
                        f.btnOK.PerformClick()
                    End Sub)
                ' The table, named 表A, must hold the four columns in typed order, with Qty as
                ' Integer.
                Dim table = GlobalProperties.DataTables("表A").BaseTable
                Assert.Equal({"Code", "Amount", "Note", "Qty"}, table.Columns.Cast(Of System.Data.DataColumn).Select(Function(c) c.ColumnName))
                Assert.Equal(GetType(Integer), table.Columns("Qty").DataType)
            End Using
        Finally
            Directory.Delete(folder, True)
        End Try
    End Sub

    <Fact>
    Public Sub ANewProjectWithTwoTablesIsCreatedAndOpensInTheMainWindow()
        Dim folder = TempFolder()
        Try
            Using form = MainWindowTests.OpenMainForm(WriteProject(folder))
                WithDialog(Of frmNewFile)(
                    Sub() MainWindowTests.RibbonButton(form, "新建项目").PerformClick(),
                    Sub(f)
                        ' A new project's suggested name begins with 管理项目.
                        Assert.StartsWith("管理项目", f.txtName.Text)
                        f.txtFolder.Text = folder
                        f.txtName.Text = "库存"
                        f.StructureEditor1.DataTable.Rows.Add("名称", "字符型")
                        f.StructureEditor1.DataTable.Rows.Add("单价", "小数型")
                        f.StructureEditor1.DataTable.Rows.Add("日期", "日期型")
                        ' The rows start as 名称, 单价, 日期. Moving row 1 up gives 单价, 名称, 日期, and
                        ' deleting row 2 then drops 日期, leaving 单价, 名称 as checked after OK.
                        f.StructureEditor1.C1FlexGrid1.CurrentCell = f.StructureEditor1.C1FlexGrid1(0, 1)
                        f.btnMoveUp.PerformClick()
                        f.StructureEditor1.C1FlexGrid1.CurrentCell = f.StructureEditor1.C1FlexGrid1(0, 2)
                        f.btnDelete.PerformClick()
                        f.TablePages.SelectedIndex = 1
                        f.StructureEditor2.DataTable.Rows.Add("数量", "整数型")
                        ' btnAdd adds a table page, making four pages; deleting the one at index 2
                        ' leaves only 表A and 表B in the project.
                        f.btnAdd.PerformClick()
                        Assert.Equal(4, f.TablePages.TabCount)
                        f.TablePages.SelectedIndex = 2
                        f.btnDel.PerformClick()
                        f.btnOK.PerformClick()
                    End Sub)
                ' With its own folder by default, the project is written as 库存.xml in a new 库存
                ' folder and opened at once.
                Dim path = IO.Path.Combine(folder, "库存", "库存.xml")
                Assert.Equal(path, GlobalProperties.ProjectFile)
                Assert.Equal({"表A", "表B"}, form.tabControl1.TabPages.Cast(Of TabPage).Select(Function(p) p.Text))
                Dim a = GlobalProperties.DataTables("表A").BaseTable
                Assert.Equal({"单价", "名称"}, a.Columns.Cast(Of System.Data.DataColumn).Select(Function(c) c.ColumnName))
                ' 小数型 becomes Double and 整数型 becomes Integer.
                Assert.Equal(GetType(Double), a.Columns("单价").DataType)
                Assert.Equal(GetType(Integer), GlobalProperties.DataTables("表B").BaseTable.Columns("数量").DataType)
                Assert.True(File.Exists(path))
            End Using
        Finally
            Directory.Delete(folder, True)
        End Try
    End Sub

End Class
