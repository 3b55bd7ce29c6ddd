Imports System.IO
Imports Evvivia

''' <summary>
''' Shares the GlobalProperties xUnit collection with the other classes that use it, so their tests
''' run one at a time; each test here resets that shared state through GlobalProperties.Initialize.
''' </summary>
<Collection("GlobalProperties")>
Public Class MainWindowTests

    ''' <summary>
    ''' Writes a project whose main table 订单 has two rows of a text and an integer column, plus an
    ''' empty 产品 table as a second page. WriteSchema keeps the column types, so 数量 reads back as
    ''' Integer. The caller deletes the file.
    ''' </summary>
    Private Shared Function WriteProject() As String
        Dim ds As New System.Data.DataSet("Project")
        Dim orders = ds.Tables.Add("订单")
        orders.Columns.Add("产品", GetType(String))
        orders.Columns.Add("数量", GetType(Integer))
        orders.Rows.Add("PD01", 3)
        orders.Rows.Add("PD02", 5)
        ds.Tables.Add("产品").Columns.Add("名称", GetType(String))
        ds.ExtendedProperties("PublishDate") = "2026-01-01T00:00:00"
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".xml")
        ds.WriteXml(path, System.Data.XmlWriteMode.WriteSchema)
        Return path
    End Function

    ''' <summary>
    ''' GlobalProperties is initialized with the path as its only argument before the form is built,
    ''' so the window opens on that project; the caller disposes the shown form.
    ''' </summary>
    Friend Shared Function OpenMainForm(ByVal path As String) As MainForm
        GlobalProperties.Initialize(New ObjectModel.ReadOnlyCollection(Of String)({path}))
        Dim form As New MainForm()
        form.Show()
        Return form
    End Function

    ''' <summary>
    ''' The text of a message box, which Mono's message box keeps in its own fields, not in controls.
    ''' </summary>
    Friend Shared Function MessageText(ByVal box As Form) As String
        ' Fields that aren't strings cast to Nothing and join as empty text, so extra spaces
        ' appear; callers only search the result with Contains.
        Return String.Join(" ", box.GetType().GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Select(Function(fi) TryCast(fi.GetValue(box), String)))
    End Function

    ''' <summary>
    ''' The ribbon button with this caption, in any tab or group of the main window's ribbon.
    ''' </summary>
    Friend Shared Function RibbonButton(ByVal form As MainForm, ByVal text As String) As ToolStripItem
        ' Searches tab, then group, then item in ribbon order for an exact caption, without
        ' looking into nested menus; no match returns Nothing and fails in the caller at
        ' PerformClick.
        For Each tab As C1.Win.C1Ribbon.RibbonTab In form.Ribbon.Ribbon.Tabs
            For Each group As C1.Win.C1Ribbon.RibbonGroup In tab.Groups
                For Each item In group.Items
                    If item.Text = text Then Return item
                Next
            Next
        Next
        Return Nothing
    End Function

    <Fact>
    Public Sub TheRibbonShowsItsTabsAndShowMainTableBringsTheFirstPageBack()
        Dim path = WriteProject()
        Try
            Using form = OpenMainForm(path)
                Assert.Equal({"数据", "表", "导入导出", "项目", "设计", "报表"}, form.Ribbon.Ribbon.TabPages.Cast(Of TabPage).Select(Function(p) p.Text).ToArray())
                Assert.True(form.Ribbon.Ribbon.Visible)
                ' Page 1 holds 产品, so CurrentTable leaves the main table; the 显示主表 click must then
                ' restore both the page and CurrentTable.
                form.tabControl1.SelectedIndex = 1
                Assert.Same(GlobalProperties.Tables("产品"), GlobalProperties.CurrentTable)
                RibbonButton(form, "显示主表").PerformClick()
                Assert.Equal(0, form.tabControl1.SelectedIndex)
                Assert.Same(GlobalProperties.MainTable, GlobalProperties.CurrentTable)
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub HomePageOpensTheSetAddressWithTheSystemOpenerAndNothingWithoutOne()
        ' A shell script named xdg-open, put first on PATH, writes its argument to opened.txt, so
        ' the test sees what the program asks the system to open; the colon separator and chmod
        ' make this Unix-only.
        Dim bin = Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N"))).FullName
        Dim opened = IO.Path.Combine(bin, "opened.txt")
        Dim opener = IO.Path.Combine(bin, "xdg-open")
        ' vbLf endings matter: a carriage return after the shebang would spoil the interpreter
        ' path.
        File.WriteAllText(opener, "#!/bin/sh" & vbLf & "echo ""$1"" > " & opened & vbLf)
        Process.Start(New ProcessStartInfo("chmod", "+x " & opener) With {.UseShellExecute = False}).WaitForExit()
        Dim oldPath = Environment.GetEnvironmentVariable("PATH")
        Environment.SetEnvironmentVariable("PATH", bin & ":" & oldPath)
        Dim path = WriteProject()
        Try
            Using form = OpenMainForm(path)
                Evvivia.My.MySettings.Default.HomePage = ""
                RibbonButton(form, "主页").PerformClick()
                ' Nothing may be launched without a home page, and an absence can only be awaited
                ' for a fixed time.
                Threading.Thread.Sleep(500)
                Assert.False(File.Exists(opened))
                Evvivia.My.MySettings.Default.HomePage = "http://127.0.0.1/evvivia"
                RibbonButton(form, "主页").PerformClick()
                ' The opener runs as a separate process, so the file is polled for up to 50 × 100
                ' ms = 5 seconds; Trim then drops the newline echo adds.
                For i = 1 To 50
                    If File.Exists(opened) Then Exit For
                    Threading.Thread.Sleep(100)
                Next
                Assert.Equal("http://127.0.0.1/evvivia", File.ReadAllText(opened).Trim())
            End Using
        Finally
            ' The setting and PATH are process-wide, so they are restored here for later tests.
            Evvivia.My.MySettings.Default.HomePage = ""
            Environment.SetEnvironmentVariable("PATH", oldPath)
            File.Delete(path)
            Directory.Delete(bin, True)
        End Try
    End Sub

    <Fact>
    Public Sub AMissingProjectFileIsReportedAndTheMainWindowOpensWithoutTables()
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".xml")
        Dim message As String = Nothing
        ' The report shows while OpenMainForm is still running, so the timer starts first; its
        ' ticks run in the box's message loop, save its text and close it so opening goes on. Exit
        ' For follows Close because closing changes the OpenForms collection being enumerated.
        Using closer As New Timer With {.Interval = 200}
            AddHandler closer.Tick, Sub()
                                        For Each f As Form In Application.OpenForms
                                            If Not TypeOf f Is MainForm Then
                                                message = MainWindowTests.MessageText(f)
                                                f.Close()
                                                Exit For
                                            End If
                                        Next
                                    End Sub
            closer.Start()
            Using form = OpenMainForm(path)
                Assert.True(form.Visible)
                Assert.Equal(0, form.tabControl1.TabPages.Count)
                Assert.Equal(0, GlobalProperties.Tables.Count)
            End Using
        End Using
        ' message stays Nothing if no box appeared, which fails this check as well.
        Assert.Contains(IO.Path.GetFileName(path), message)
    End Sub

    <Fact>
    Public Sub ButtonsAndTabsAddedByCodeAppearInTheMainWindowAndRaiseTheirEvents()
        Dim path = WriteProject()
        Try
            Using form = OpenMainForm(path)
                Dim button As New C1.Win.C1Ribbon.RibbonButton With {.Name = "btnHello", .Text = "Hello"}
                Dim clicks = 0
                AddHandler button.Click, Sub() clicks += 1
                ' A button added through GlobalProperties.QAT must land in the ribbon's quick
                ' access toolbar with its Click handler working.
                GlobalProperties.QAT.Items.Add(button)
                Assert.Same(form.Ribbon.Ribbon.Qat, button.Owner)
                Assert.True(button.Visible)
                button.PerformClick()
                Assert.Equal(1, clicks)

                ' A tab added straight to the ribbon must appear last in
                ' GlobalProperties.RibbonTabs and also among the ribbon's tab pages.
                Dim count = GlobalProperties.RibbonTabs.Count
                Dim tab As New C1.Win.C1Ribbon.RibbonTab With {.Text = "我的"}
                form.Ribbon.Ribbon.Tabs.Add(tab)
                Assert.Equal(count + 1, GlobalProperties.RibbonTabs.Count)
                Assert.Same(tab, GlobalProperties.RibbonTabs.Item(count))
                Assert.Contains(tab, form.Ribbon.Ribbon.TabPages.Cast(Of TabPage))
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub AnEditSavedFromTheApplicationMenuIsThereWhenTheProjectOpensAgain()
        Dim path = WriteProject()
        Try
            Dim unchanged As String
            Using form = OpenMainForm(path)
                Dim before = File.ReadAllText(path)
                ' Saving with no edits must write the same text back.
                ProjectFunction.SaveProject()
                unchanged = File.ReadAllText(path)
                Assert.Equal(before, unchanged)
                ' The indexer is (column, row), so this is 数量 of PD01. The value stays in the open
                ' editor, so 保存 must commit the pending edit before writing.
                form.Grid.CurrentCell = form.Grid(1, 0)
                form.Grid.BeginEdit(True)
                form.Grid.EditingControl.Text = "7"
                Dim save = form.Ribbon.Ribbon.ApplicationMenu.Items.Single(Function(i) i.Text = "保存")
                save.PerformClick()
            End Using
            Using form = OpenMainForm(path)
                Assert.Equal(7, GlobalProperties.DataTables("订单").BaseTable.Rows(0)("数量"))
                Assert.Equal(2, GlobalProperties.Tables.Count)
                ' Column 0 of row 1 is 产品 of PD02. This time the form is only closed, and the
                ' third open shows that closing keeps the change.
                form.Grid(0, 1).Value = "PD09"
                form.Close()
            End Using
            Using form = OpenMainForm(path)
                Assert.Equal("PD09", GlobalProperties.DataTables("订单").BaseTable.Rows(1)("产品"))
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub
End Class
