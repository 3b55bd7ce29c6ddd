Imports System.Drawing
Imports System.IO
Imports Evvivia

''' <summary>
''' Designed windows at run time: a window designed in the form designer runs from the 设计 tab (运行)
''' and through GlobalProperties.Forms, its controls bound to its table's current row.
''' </summary>
<Collection("GlobalProperties")>
Public Class RunWindowJobTests

    ''' <summary>
    ''' A project with a table 订单 and one window design of the given settings holding bound controls.
    ''' </summary>
    Private Shared Function WriteProject(ByVal name As String, ByVal settings As String, Optional ByVal more As Action(Of System.Data.DataSet) = Nothing) As String
        ' Each control's Settings is a series of Key=value lines ending in vbLf, with values
        ' escaped by Uri.EscapeDataString. Bounds holds four comma-separated numbers, which the
        ' print test confirms start with left and top.
        Dim ds As New System.Data.DataSet("Project")
        Dim orders = ds.Tables.Add("订单")
        orders.Columns.Add("产品", GetType(String))
        orders.Columns.Add("日期", GetType(Date))
        orders.Columns.Add("类别", GetType(String))
        orders.Columns.Add("标签", GetType(String))
        orders.Rows.Add("PD01", #1/2/2026#, "食品", "甲")
        ' The second row's 标签 holds two values joined by a comma, the form the checked combo box
        ' shows and writes back.
        orders.Rows.Add("PD02", #3/4/2026#, "饮料", "乙,丙")
        Dim forms = ds.Tables.Add("DYNA_Forms")
        For Each c In {"Name", "TableName", "Settings"}
            forms.Columns.Add(c, GetType(String))
        Next
        forms.Rows.Add(name, "订单", settings)
        Dim controls = ds.Tables.Add("DYNA_FormControls")
        For Each c In {"Form", "Name", "Parent", "ControlType", "Bounds", "Settings"}
            controls.Columns.Add(c, GetType(String))
        Next
        ' The ControlType column stores the enum's number as text, the same way for every control
        ' row.
        controls.Rows.Add(name, "TextBox1", "", CInt(ControlTypeEnum.TextBox).ToString, "10,40,120,21", "BindingField=" & Uri.EscapeDataString("产品") & vbLf)
        controls.Rows.Add(name, "DateTimePicker1", "", CInt(ControlTypeEnum.DateTimePicker).ToString, "10,70,120,21", "BindingField=" & Uri.EscapeDataString("日期") & vbLf)
        controls.Rows.Add(name, "ComboBox1", "", CInt(ControlTypeEnum.ComboBox).ToString, "10,100,120,21", "BindingField=" & Uri.EscapeDataString("类别") & vbLf & "ComboList=" & Uri.EscapeDataString("食品|饮料|日用") & vbLf)
        controls.Rows.Add(name, "CheckedComboBox1", "", CInt(ControlTypeEnum.CheckedComboBox).ToString, "10,130,120,21", "BindingField=" & Uri.EscapeDataString("标签") & vbLf & "ComboList=" & Uri.EscapeDataString("甲|乙|丙") & vbLf)
        ' more lets a test add tables, columns or controls to the data set before it is written,
        ' so its additions are saved with the rest.
        If more IsNot Nothing Then more(ds)
        ' A GUID file name in the temp folder keeps each project apart, and each caller deletes
        ' the file in its Finally block.
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".xml")
        ds.WriteXml(path, System.Data.XmlWriteMode.WriteSchema)
        Return path
    End Function

    ''' <summary>
    ''' The button of the 设计 tab's 运行 group with this caption.
    ''' </summary>
    Private Shared Function RunButton(ByVal form As MainForm, ByVal text As String) As ToolStripItem
        ' Each First throws if the tab, group or caption is missing, so a test fails here instead
        ' of clicking nothing. The tests pass a design's name as the caption, so every run-window
        ' button in that group is captioned with its design's name.
        Dim tab = form.Ribbon.Ribbon.Tabs.Cast(Of C1.Win.C1Ribbon.RibbonTab).First(Function(t) t.Text = "设计")
        Dim group = tab.Groups.Cast(Of C1.Win.C1Ribbon.RibbonGroup).First(Function(g) g.Text = "运行")
        Return group.Items.Cast(Of ToolStripItem).First(Function(i) i.Text = text)
    End Function

    <Fact>
    Public Sub ARunWindowShowsTheCurrentRowFollowsTheGridAndWritesEditsIntoTheTable()
        ' The lambda adds a _Locked column and marks only row 0 locked, for the later check that
        ' edits to a locked row are not written.
        Dim path = WriteProject("订单窗口", "", Sub(ds) ds.Tables("订单").Columns.Add("_Locked", GetType(Boolean)).Table.Rows(0)("_Locked") = True)
        Try
            Using form = MainWindowTests.OpenMainForm(path)
                ' An unknown name gives Nothing rather than an error, and the project's only
                ' design is the only entry listed.
                Assert.Null(GlobalProperties.Forms("没有的窗口"))
                Assert.Equal({"订单窗口"}, GlobalProperties.Forms.Select(Function(f) f.Name).ToArray())
                ' Clicking the run button opens the window. Opened and Application.OpenForms then
                ' confirm that a form captioned with the design's name is showing.
                RunButton(form, "订单窗口").PerformClick()
                Dim w = GlobalProperties.Forms("订单窗口")
                Assert.True(w.Opened)
                Assert.Contains(Application.OpenForms.Cast(Of Form), Function(f) f.Text = "订单窗口")
                Dim text = CType(w.Controls("TextBox1"), CustomTextBox)
                Dim d = CType(w.Controls("DateTimePicker1"), CustomDateTimePicker)
                ' Every control starts on row 0, the grid's current row. The checked combo box
                ' shows that row's single value 甲.
                Assert.Equal("PD01", text.Text)
                Assert.Equal(#1/2/2026#, CType(d, C1.Win.C1Input.C1DateEdit).Value)
                Assert.Equal("食品", w.Controls("ComboBox1").Text)
                Assert.Equal("甲", w.Controls("CheckedComboBox1").Text)

                ' Moving the main grid's current cell to row 1 rebinds every control in the window
                ' at once, with no refresh call.
                form.Grid.CurrentCell = form.Grid.Rows(1).Cells(0)
                Assert.Equal("PD02", text.Text)
                Assert.Equal("乙,丙", w.Controls("CheckedComboBox1").Text)

                ' Setting the text writes through to the base table at once. Row 0 stays
                ' unchanged, which shows the edit went to the current row only.
                text.Text = "PD09"
                Dim table = GlobalProperties.Tables("订单").BaseTable
                Assert.Equal("PD09", table.Rows(1)("产品"))
                Assert.Equal("PD01", table.Rows(0)("产品"))
                ' A locked row is not written: the box shows the row's value again
                form.Grid.CurrentCell = form.Grid.Rows(0).Cells(0)
                text.Text = "PD05"
                Assert.Equal("PD01", table.Rows(0)("产品"))
                Assert.Equal("PD01", text.Text)
                ' Closing clears Opened, so the same object can be shown again later.
                w.Close()
                Assert.False(w.Opened)
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub ADockedWindowShowsInItsDockAreaAndAModalOneAsADialog()
        ' FormStyle 停靠 with DockArea=Left puts the window in the left dock area of the first tab
        ' page, the main table's page.
        Dim path = WriteProject("停靠窗口", "FormStyle=" & Uri.EscapeDataString("停靠") & vbLf & "DockArea=Left" & vbLf)
        Try
            Using form = MainWindowTests.OpenMainForm(path)
                Dim w = GlobalProperties.Forms("停靠窗口")
                w.Show()
                Dim page = CType(form.tabControl1.TabPages(0), C1MainTablePage)
                Assert.True(page.HasLeftDockArea)
                Assert.True(page.LeftDockArea.Visible)
                '允许关闭 is on by default: a caption bar with a close button stands above the pane
                Assert.Same(page.LeftDockArea, w.Pane.Parent.Parent)
                ' Exactly one CloseButton lies beneath the pane's parent.
                Assert.Single(w.Pane.Parent.Controls.Find("CloseButton", True))
                Assert.Equal("PD01", w.Controls("TextBox1").Text)
                ' Closing the only window docked there hides the dock area again.
                w.Close()
                Assert.False(page.LeftDockArea.Visible)
            End Using
        Finally
            File.Delete(path)
        End Try
        ' FormStyle 模式 shows the window as a modal dialog, so Show does not return until it
        ' closes. Text sets the dialog's caption.
        path = WriteProject("对话框", "FormStyle=" & Uri.EscapeDataString("模式") & vbLf & "Text=" & Uri.EscapeDataString("订单") & vbLf)
        Try
            Using form = MainWindowTests.OpenMainForm(path)
                Dim shown As String = Nothing
                ' Show blocks while the dialog is open, so this timer, ticking in the dialog's
                ' message loop, finds the modal form. It records the caption and TextBox1's text
                ' as caption:text, then closes the dialog.
                Using closer As New Timer With {.Interval = 100}
                    AddHandler closer.Tick, Sub()
                                                Dim dialog = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Modal)
                                                If dialog Is Nothing Then Return
                                                ' The timer is stopped before acting, so it handles
                                                ' the dialog only once.
                                                closer.Stop()
                                                shown = dialog.Text & ":" & dialog.Controls.Find("TextBox1", True)(0).Text
                                                dialog.Close()
                                            End Sub
                    closer.Start()
                    GlobalProperties.Forms("对话框").Show()
                End Using
                ' Once Show has returned, the recorded text shows the caption and row 0's product,
                ' and the window reports itself closed.
                Assert.Equal("订单:PD01", shown)
                Assert.False(GlobalProperties.Forms("对话框").Opened)
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub

    ''' <summary>
    ''' Opens a drop-down list by its button and, from a timer, lets the drop-down form choose.
    ''' </summary>
    Private Shared Sub DropDown(ByVal box As C1.Win.C1Input.C1DropDownControl, ByVal choose As Action(Of Form))
        ' done is set by the timer only after choose has run, which ends the wait loop below.
        Dim done = False
        ScreenWatchdog.Awaited = box.Name & "'s drop-down"
        Using chooser As New Timer With {.Interval = 50}
            AddHandler chooser.Tick, Sub()
                                         ' Polls every 50 ms for a visible list form or
                                         ' multi-value editor. Once one is found, the timer stops
                                         ' itself and hands the form to choose.
                                         Dim f = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.Visible AndAlso (TypeOf x Is frmListBox OrElse TypeOf x Is frmMultiValueEditor))
                                         If f Is Nothing Then Return
                                         chooser.Stop()
                                         choose(f)
                                         done = True
                                     End Sub
            chooser.Start()
            box.OpenDropDown()
            Dim limit = Date.Now.AddSeconds(5)
            ' The loop pumps messages so the timer can tick, and stops once choose has run or five
            ' seconds have passed. On a timeout nothing has been chosen.
            Do While Not done AndAlso Date.Now < limit
                Application.DoEvents()
            Loop
        End Using
    End Sub

    <Fact>
    Public Sub TheComboBoxesDropDownTheirListsAndTheChoiceReachesTheRow()
        Dim path = WriteProject("订单窗口", "")
        Try
            Using form = MainWindowTests.OpenMainForm(path)
                RunButton(form, "订单窗口").PerformClick()
                Dim w = GlobalProperties.Forms("订单窗口")
                Dim combo = CType(w.Controls("ComboBox1"), CustomComboBox)
                Dim changed = 0
                ' changed counts SelectedIndexChanged, proving that one choice raises the event
                ' exactly once.
                AddHandler combo.SelectedIndexChanged, Sub() changed += 1
                Dim selected As String = Nothing
                DropDown(combo, Sub(f)
                                    Dim list = CType(f, frmListBox).ListBox
                                    ' The list opens with the box's current value 食品 selected.
                                    ' Index 1 is then 饮料 in the ComboList 食品|饮料|日用.
                                    selected = CStr(list.SelectedItem)
                                    list.SelectedIndex = 1
                                    ' OnClick is protected, so reflection invokes it to act as a
                                    ' user's click that commits the selected item.
                                    list.GetType().GetMethod("OnClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(list, {EventArgs.Empty})
                                End Sub)
                Assert.Equal("食品", selected)
                Assert.Equal("饮料", combo.Text)
                Assert.Equal(1, combo.SelectedIndex)
                Assert.Equal(1, changed)

                Dim checkedBox = CType(w.Controls("CheckedComboBox1"), CustomCheckedComboBox)
                Dim checks As String = Nothing
                ' The editor opens with the row's checked values, here only 甲. Checking index 2
                ' (丙) and pressing OK writes 甲,丙 to the box and to the row.
                DropDown(checkedBox, Sub(f)
                                         Dim editor = CType(f, frmMultiValueEditor)
                                         checks = String.Join(",", editor.CheckedListBox.CheckedItems.Cast(Of String))
                                         ' A non-negative Left means the OK button lies inside the
                                         ' editor, not past its left edge.
                                         Assert.True(editor.btnOK.Left >= 0)
                                         editor.CheckedListBox.SetItemChecked(2, True)
                                         editor.btnOK.PerformClick()
                                     End Sub)
                Assert.Equal("甲", checks)
                Assert.Equal("甲,丙", checkedBox.Text)
                ' Both choices land in row 0, the row that is current.
                Dim row = GlobalProperties.Tables("订单").BaseTable.Rows(0)
                Assert.Equal("饮料", row("类别"))
                Assert.Equal("甲,丙", row("标签"))

                ' Unchecking 甲 and then pressing Cancel must leave both the text and the row
                ' unchanged.
                DropDown(checkedBox, Sub(f)
                                         Dim editor = CType(f, frmMultiValueEditor)
                                         editor.CheckedListBox.SetItemChecked(0, False)
                                         editor.btnCancel.PerformClick()
                                     End Sub)
                Assert.Equal("甲,丙", checkedBox.Text)
                w.Close()
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub AWindowDesignedInTheDesignerRunsWithItsNestedAndCheckedControlsBound()
        Dim path = WriteProject("订单窗口", "")
        Try
            Using form = MainWindowTests.OpenMainForm(path)
                Dim orders = GlobalProperties.Tables("订单").BaseTable
                ' The 已付 column is added to the loaded table before the designer opens, so the
                ' designer can insert it.
                orders.Columns.Add("已付", GetType(Boolean))
                orders.Rows(0)("已付") = True
                ' 新建窗口 opens a designer child form, and Single asserts it is the only one.
                MainWindowTests.RibbonButton(form, "新建窗口").PerformClick()
                Dim design = Application.OpenForms.OfType(Of frmChild).Single()
                ' The group box is inserted first, and the date column inserted next lands inside
                ' it. SelectOnly(Nothing) then clears the selection, so the check box goes on the
                ' pane rather than into the group box, as the lookups below expect.
                design.InsertControl(ControlTypeEnum.GroupBox)
                design.InsertColumn(orders.Columns("日期"), ControlTypeEnum.DateTimePicker, True, True, False)
                design.SelectOnly(Nothing)
                design.InsertColumn(orders.Columns("已付"), ControlTypeEnum.CheckBox, True, True, False)
                ' The designer's caption is the new design's name. After the designer closes, the
                ' run button with that caption runs the design.
                Dim name = design.Text
                design.Close()

                RunButton(form, name).PerformClick()
                Dim w = GlobalProperties.Forms(name)
                Dim group = w.Pane.Controls.OfType(Of CustomGroupBox).Single()
                Dim d = group.Controls.OfType(Of CustomDateTimePicker).Single()
                Assert.Equal(#1/2/2026#, CType(d, C1.Win.C1Input.C1DateEdit).Value)
                ' Inserting a column also adds a label with the column's name followed by a
                ' full-width colon.
                Assert.Equal("日期：", group.Controls.OfType(Of Label).Single().Text)
                Dim check = w.Pane.Controls.OfType(Of CustomCheckBox).Single()
                Assert.True(CBool(check.Checked))
                ' Unchecking writes False to row 0 at once.
                check.Checked = False
                Assert.Equal(False, orders.Rows(0)("已付"))
                ' Moving the main grid to row 1 updates the picker nested in the group box too, so
                ' binding reaches controls inside containers.
                form.Grid.CurrentCell = form.Grid.Rows(1).Cells(0)
                Assert.Equal(#3/4/2026#, CType(d, C1.Win.C1Input.C1DateEdit).Value)
                w.Close()
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub AWindowPrintsItsControlsOnAPageOfItsPageSettings()
        ' Margins takes left, right, top, bottom in hundredths of an inch. page.Setting serialises
        ' this page into the window's PageSetting.
        Dim page As New PrintPageProperty With {.Landscape = True, .Margins = New System.Drawing.Printing.Margins(40, 40, 60, 60)}
        Dim path = WriteProject("订单窗口", "PageSetting=" & Uri.EscapeDataString(page.Setting) & vbLf)
        Dim png = IO.Path.ChangeExtension(path, ".png")
        Try
            Using form = MainWindowTests.OpenMainForm(path)
                Dim w = GlobalProperties.Forms("订单窗口")
                w.Show()
                w.Controls("TextBox1").BackColor = Color.Red
                ' Print with a file path writes the page as an image to that path.
                w.Print(png)
                w.Close()
            End Using
            Using printed As New Bitmap(png)
                ' The image is wider than it is tall, as a landscape page is. The pixel checks
                ' below show one pixel per hundredth of an inch.
                Assert.Equal(New Size(1169, 827), printed.Size)
                ' The point (30, 70) lies in the 40-pixel left margin, which stays white.
                Assert.Equal(Color.White.ToArgb(), printed.GetPixel(30, 70).ToArgb())
                ' Scans the top-left 300 by 300 pixels column by column and takes the first red
                ' pixel. TextBox1 sits at 10,40, so its corner lands at 40 + 10 across and 60 + 40
                ' down, which is (50, 100).
                Dim found = Enumerable.Range(0, 300).SelectMany(Function(x) Enumerable.Range(0, 300).Select(Function(y) New Point(x, y))).FirstOrDefault(Function(p) printed.GetPixel(p.X, p.Y).ToArgb() = Color.Red.ToArgb())
                Assert.Equal(New Point(40 + 10, 60 + 40), found)
            End Using
        Finally
            File.Delete(path)
            File.Delete(png)
        End Try
    End Sub

    ''' <summary>
    ''' The date box's drop-down button, which shows its calendar.
    ''' </summary>
    Private Shared Function CalendarButton(ByVal box As Control) As Button
        ' The drop-down button is picked out from the picker's child buttons by its ▼ caption, and
        ' First throws if there is none.
        Return box.Controls.OfType(Of Button)().First(Function(b) b.Text = "▼")
    End Function

    <Fact>
    Public Sub TheDateBoxTakesADateFromItsCalendarAndCommitsTypedTextWhenTheCalendarCloses()
        Dim path = WriteProject("订单窗口", "")
        Try
            Using form = MainWindowTests.OpenMainForm(path)
                Dim w = GlobalProperties.Forms("订单窗口")
                w.Show()
                Dim d = CType(w.Controls("DateTimePicker1"), CustomDateTimePicker)
                Dim row = GlobalProperties.Tables("订单").BaseTable.Rows(0)
                ' Clicking the button shows the calendar in its own visible form.
                CalendarButton(d).PerformClick()
                Dim calendar = d.Calendar
                Assert.True(calendar.FindForm().Visible)
                Dim picked As New DateRangeEventArgs(#2/14/2026#, #2/14/2026#)
                ' OnDateSelected is protected, so reflection invokes it as if the user had picked
                ' that day. After one message pump, the picked date is in row 0.
                GetType(MonthCalendar).GetMethod("OnDateSelected", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(calendar, {picked})
                Application.DoEvents()
                Assert.Equal(#2/14/2026#, row("日期"))

                ' Typed text, here with a trailing space, is not written to the row yet. Opening
                ' the calendar and then closing its form commits the typed date, and the box shows
                ' it again in short date format without the space.
                d.Text = #3/9/2026#.ToShortDateString() & " "
                Assert.Equal(#2/14/2026#, row("日期"))
                CalendarButton(d).PerformClick()
                calendar.FindForm().Close()
                Assert.Equal(#3/9/2026#, row("日期"))
                Assert.Equal(#3/9/2026#.ToShortDateString(), d.Text)
                w.Close()
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub ReadOnlyControlsRefuseTheirDropDownsAndClicks()
        ' Read-only is set through the controls' own ReadOnly setting, a BooleanEnum, rather than
        ' a Boolean.
        Dim combo As New CustomComboBox With {.ReadOnly = BooleanEnum.TrueString}
        combo.Items.AddRange({"甲", "乙"})
        combo.Text = "甲"
        Dim checkedBox As New CustomCheckedComboBox With {.ReadOnly = BooleanEnum.TrueString}
        checkedBox.Items.AddRange({"甲", "乙"})
        Dim check As New CustomCheckBox With {.ReadOnly = BooleanEnum.TrueString}
        Using host As New Form
            host.Controls.AddRange({combo, checkedBox, check})
            host.Show()
            ' With ReadOnly on, OpenDropDown shows neither a list form nor a multi-value editor,
            ' and the combo box keeps its text.
            combo.OpenDropDown()
            checkedBox.OpenDropDown()
            Assert.DoesNotContain(Application.OpenForms.Cast(Of Form), Function(f) f.Visible AndAlso (TypeOf f Is frmListBox OrElse TypeOf f Is frmMultiValueEditor))
            Assert.Equal("甲", combo.Text)
            ' A read-only check box has AutoCheck off, so a click cannot toggle it. Setting
            ' ReadOnly back to False turns AutoCheck on again.
            check.Checked = True
            Assert.False(check.AutoCheck)
            check.ReadOnly = BooleanEnum.FalseString
            check.Checked = False
            Assert.True(check.AutoCheck)
        End Using
    End Sub

    <Fact>
    Public Sub GridCellsOfAComboListColumnSuggestItsItemsAndABuiltInDateColumnDropsDownACalendar()
        Dim path = WriteProject("订单窗口", "")
        Try
            Using form = MainWindowTests.OpenMainForm(path)
                ' The column settings change after the project has loaded, and the grid applies
                ' them when the next editor starts.
                Dim columns = GlobalProperties.DataTables("订单").DataCols
                columns("类别").Settings.ComboList = "食品|饮料|日用"
                columns("类别").Settings.AutoComplete = True
                columns("日期").Settings.UsetBuildInEditor = True
                Dim grid = form.Grid
                grid.CurrentCell = grid.Rows(0).Cells("类别")
                ' A ComboList column with AutoComplete gives the editing text box SuggestAppend,
                ' with the list's items in list order as its custom source.
                grid.BeginEdit(True)
                Dim box = CType(grid.EditingControl, TextBox)
                Assert.Equal(AutoCompleteMode.SuggestAppend, box.AutoCompleteMode)
                Assert.Equal({"食品", "饮料", "日用"}, box.AutoCompleteCustomSource.Cast(Of String).ToArray())
                grid.EndEdit()

                Dim picked = False
                ' The timer can only tick while BeginEdit pumps messages, so picked being True
                ' shows the calendar form came up during BeginEdit. The tick then picks a date and
                ' fires OnDateSelected through reflection.
                Using picker As New Timer With {.Interval = 50}
                    AddHandler picker.Tick, Sub()
                                                Dim f = Application.OpenForms.OfType(Of frmMonthCalendar).FirstOrDefault()
                                                If f Is Nothing Then Return
                                                picker.Stop()
                                                picked = True
                                                f.MonthCalendar1.SetDate(#6/1/2026#)
                                                GetType(MonthCalendar).GetMethod("OnDateSelected", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f.MonthCalendar1, {New DateRangeEventArgs(#6/1/2026#, #6/1/2026#)})
                                            End Sub
                    picker.Start()
                    grid.CurrentCell = grid.Rows(0).Cells("日期")
                    grid.BeginEdit(True)
                End Using
                Assert.True(picked)
                ' The chosen date enters the editor as short date text and reaches the row on
                ' EndEdit.
                Assert.Equal(#6/1/2026#.ToShortDateString(), grid.EditingControl.Text)
                grid.EndEdit()
                Assert.Equal(#6/1/2026#, GlobalProperties.Tables("订单").BaseTable.Rows(0)("日期"))
                ' A column without a ComboList gets no autocomplete.
                grid.CurrentCell = grid.Rows(0).Cells("产品")
                grid.BeginEdit(True)
                Assert.Equal(AutoCompleteMode.None, CType(grid.EditingControl, TextBox).AutoCompleteMode)
                grid.EndEdit()
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub
    <Fact>
    Public Sub ARecordGridShowsItsTablesRecordsAndAPageOfEachChildTable()
        ' Adds a child table 明细 with one PD01 row and two PD02 rows, linked to 订单 on 产品 by
        ' relation 订单明细. It also locks row 0 and adds a record grid and a Table control showing
        ' 明细.
        Dim path = WriteProject("订单窗口", "", Sub(ds)
                                               Dim items = ds.Tables.Add("明细")
                                               items.Columns.Add("产品", GetType(String))
                                               items.Columns.Add("数量", GetType(Integer))
                                               items.Rows.Add("PD01", 3)
                                               items.Rows.Add("PD02", 5)
                                               items.Rows.Add("PD02", 7)
                                               Dim relations = ds.Tables.Add("DYNA_Relations")
                                               For Each c In {"Name", "ParentTable", "ChildTable", "ParentColumns", "ChildColumns"}
                                                   relations.Columns.Add(c, GetType(String))
                                               Next
                                               relations.Columns.Add("CascadeUpdate", GetType(Boolean))
                                               relations.Columns.Add("CascadeDelete", GetType(Boolean))
                                               relations.Columns.Add("RelationPath", GetType(Integer))
                                               relations.Rows.Add("订单明细", "订单", "明细", "产品", "产品", False, False, 0)
                                               ds.Tables("订单").Columns.Add("_Locked", GetType(Boolean)).Table.Rows(0)("_Locked") = True
                                               ds.Tables("DYNA_FormControls").Rows.Add("订单窗口", "RecordGrid1", "", CInt(ControlTypeEnum.RecordGrid).ToString, "150,10,300,200", "")
                                               ds.Tables("DYNA_FormControls").Rows.Add("订单窗口", "Table1", "", CInt(ControlTypeEnum.Table).ToString, "150,220,300,100", "RelationTable=" & Uri.EscapeDataString("明细") & vbLf)
                                           End Sub)
        Try
            Using form = MainWindowTests.OpenMainForm(path)
                ' With 标签 hidden from record grids, only three data columns stay visible, in table
                ' order.
                GlobalProperties.DataTables("订单").DataCols("标签").Settings.ShowInRecordGrid = BooleanEnum.FalseString
                Dim w = GlobalProperties.Forms("订单窗口")
                w.Show()
                Dim records = CType(w.Controls("RecordGrid1"), CustomRecordGrid)
                Assert.Equal({"产品", "日期", "类别"}, records.Grid.Columns.Cast(Of DataGridViewColumn).Where(Function(c) c.Visible).Select(Function(c) c.DataPropertyName).ToArray())
                ' The record grid has one tab page per child table, captioned with the child
                ' table's name.
                Dim page = records.Tabs.TabPages.Cast(Of ChildTableTabPage).Single()
                Assert.Equal("明细", page.Text)
                ' The record grid follows the main grid to row 1. That row is unlocked, so the
                ' record grid can begin an edit.
                form.Grid.CurrentCell = form.Grid.Rows(1).Cells(0)
                Assert.Equal(1, records.Grid.CurrentCell.RowIndex)
                Assert.True(records.Grid.BeginEdit(True))
                records.Grid.CancelEdit()
                ' The child page shows only PD02's rows, 5 and 7. DisplayedRowCount of at least 2
                ' confirms both are fully visible.
                Assert.Equal({5, 7}, page.Grid.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CInt(r.Cells("数量").Value)).ToArray())
                Assert.True(page.Grid.DisplayedRowCount(False) >= 2)
                ' ProcessDownKey is protected, so it is invoked through reflection to move the
                ' current cell one row down, as the Down key would.
                Dim down = Sub(g As DataGridView) GetType(DataGridView).GetMethod("ProcessDownKey", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(g, {Keys.Down})
                page.Grid.CurrentCell = page.Grid.Rows(0).Cells("数量")
                down(page.Grid)
                Assert.Equal(7, CInt(page.Grid.CurrentRow.Cells("数量").Value))
                ' Moving the record grid back to row 0 also moves TextBox1, so the record grid
                ' drives the window's current row. Row 0 is locked, so no edit can begin, and both
                ' the child page and Table1 narrow to PD01's single row.
                records.Grid.CurrentCell = records.Grid.Rows(0).Cells("产品")
                Assert.Equal("PD01", w.Controls("TextBox1").Text)
                Assert.False(records.Grid.BeginEdit(True))
                Assert.Equal({3}, page.Grid.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CInt(r.Cells("数量").Value)).ToArray())
                Dim items = CType(w.Controls("Table1"), CustomTable)
                Assert.Equal({3}, items.Grid.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CInt(r.Cells("数量").Value)).ToArray())
                ' A record grid too low to show a whole row moves down a row, and the window follows
                records.Height = 50
                Assert.Equal(0, records.Grid.DisplayedRowCount(False))
                down(records.Grid)
                ' TextBox1 showing PD02 means the Down key moved the current row on to row 1.
                Assert.Equal("PD02", w.Controls("TextBox1").Text)
                w.Close()
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub AWindowOpensCentredWithAControlBoxAndASizableBorderUnlessItsSheetSaysOtherwise()
        ' Runs twice: empty settings must give the defaults, and the second set turns off
        ' ControlBox and AllowResize, expecting a FixedSingle border.
        For Each settings In {"", "ControlBox=False" & vbLf & "AllowResize=False" & vbLf}
            Dim path = WriteProject("订单窗口", settings)
            Try
                Using form = MainWindowTests.OpenMainForm(path)
                    Dim w = GlobalProperties.Forms("订单窗口")
                    w.Show()
                    ' The settings appear on the form that hosts the pane. In both cases that form
                    ' starts centred on the screen.
                    Dim host = w.Pane.FindForm()
                    Assert.Equal(settings = "", host.ControlBox)
                    Assert.Equal(If(settings = "", FormBorderStyle.Sizable, FormBorderStyle.FixedSingle), host.FormBorderStyle)
                    Assert.Equal(FormStartPosition.CenterScreen, host.StartPosition)
                    w.Close()
                End Using
            Finally
                File.Delete(path)
            End Try
        Next
    End Sub

    <Fact>
    Public Sub AWindowDockedInTheDocumentAreaTakesAPageBesideItsTableInPlaceOfTheGrid()
        ' DockArea=Document puts the window on a new tab page at index 1, after the main table's
        ' page, and selects that page.
        Dim path = WriteProject("文档窗口", "FormStyle=" & Uri.EscapeDataString("停靠") & vbLf & "DockArea=Document" & vbLf)
        Try
            Using form = MainWindowTests.OpenMainForm(path)
                Dim w = GlobalProperties.Forms("文档窗口")
                w.Show()
                Dim document = CType(form.tabControl1.TabPages(1), C1PanelPage)
                Assert.Equal("文档窗口", document.Text)
                Assert.Same(document, form.tabControl1.SelectedTab)
                Assert.True(w.Pane.Parent.Visible)
                ' The main grid is hidden while the window's page is selected and visible again
                ' once page 0 is selected.
                Assert.False(form.Grid.Visible)
                Assert.Equal("PD01", w.Controls("TextBox1").Text)
                form.tabControl1.SelectedIndex = 0
                Assert.False(w.Pane.Parent.Visible)
                Assert.True(form.Grid.Visible)
                form.tabControl1.SelectedTab = document
                ' Closing removes the window's page, shows the grid again and selects page 0.
                w.Close()
                Assert.DoesNotContain(document, form.tabControl1.TabPages.Cast(Of TabPage))
                Assert.True(form.Grid.Visible)
                Assert.Equal(0, form.tabControl1.SelectedIndex)
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub ReadOnlyInputsPutTheirStateBackWhenTheBaseStateChanges()
        Dim combo As New CustomComboBox With {.ReadOnly = BooleanEnum.TrueString}
        ' While the control's own ReadOnly setting is True, setting the base TextBox.ReadOnly to
        ' False is undone at once. The numeric combo box and the radio button's AutoCheck behave
        ' the same way.
        CType(combo, TextBox).ReadOnly = False
        Assert.True(CType(combo, TextBox).ReadOnly)
        Dim number As New CustomNumericComboBox With {.ReadOnly = BooleanEnum.TrueString}
        CType(number, TextBox).ReadOnly = False
        Assert.True(CType(number, TextBox).ReadOnly)
        Dim radio As New CustomRadioButton With {.ReadOnly = BooleanEnum.TrueString}
        radio.AutoCheck = True
        radio.Checked = True
        Assert.False(radio.AutoCheck)
    End Sub
    <Fact>
    Public Sub ABoundPictureBoxShowsTheFirstPictureOfTheCurrentRow()
        ' A 7 by 5 bitmap saved to the temp folder gives the picture box an image whose size can
        ' be checked.
        Dim png = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".png")
        Using b As New Bitmap(7, 5)
            b.Save(png, Imaging.ImageFormat.Png)
        End Using
        Dim path = WriteProject("订单窗口", "", Sub(ds)
                                               Dim orders = ds.Tables("订单")
                                               orders.Columns.Add("图片", GetType(String))
                                               ' The cell holds several file paths separated by CR
                                               ' LF, and the picture box loads only the first. Row
                                               ' 1 has no value in this column, so moving there
                                               ' clears the image.
                                               orders.Rows(0)("图片") = png & vbCrLf & "other.png"
                                               ds.Tables("DYNA_FormControls").Rows.Add("订单窗口", "PictureBox1", "", CInt(ControlTypeEnum.PictureBox).ToString, "150,10,100,100", "BindingField=" & Uri.EscapeDataString("图片") & vbLf)
                                           End Sub)
        Try
            Using form = MainWindowTests.OpenMainForm(path)
                Dim w = GlobalProperties.Forms("订单窗口")
                w.Show()
                Dim picture = CType(w.Controls("PictureBox1"), CustomPictureBox)
                Assert.Equal(New Size(7, 5), picture.Image.Size)
                form.Grid.CurrentCell = form.Grid.Rows(1).Cells(0)
                Assert.Null(picture.Image)
                w.Close()
            End Using
        Finally
            File.Delete(path)
            File.Delete(png)
        End Try
    End Sub
    ''' <summary>
    ''' Lets the program run (timers tick) for the given time.
    ''' </summary>
    Friend Shared Sub Wait(ByVal milliseconds As Integer)
        ' Pumping messages every 20 ms, rather than only sleeping, lets timers and mouse-driven
        ' code run until the time is up.
        Dim limit = Date.Now.AddMilliseconds(milliseconds)
        Do While Date.Now < limit
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
    End Sub

    <Fact>
    Public Sub ADockedWindowShowsItsCaptionBarClosesFromItAndHidesItsAreaWhenTheMouseIsAway()
        ' These settings turn on the caption bar, the close button and auto-hide for a window
        ' docked on the left.
        Dim path = WriteProject("停靠窗口", "FormStyle=" & Uri.EscapeDataString("停靠") & vbLf & "DockArea=Left" & vbLf & "ShowDockCaption=True" & vbLf & "ShowCloseButton=True" & vbLf & "AutoHide=True" & vbLf)
        Try
            Using form = MainWindowTests.OpenMainForm(path)
                Dim w = GlobalProperties.Forms("停靠窗口")
                w.Show()
                Dim area = CType(form.tabControl1.TabPages(0), C1MainTablePage).LeftDockArea
                Assert.Equal("停靠窗口", area.Controls.Find("Caption", True).Single().Text)
                Dim width = area.Width
                ' Focus goes to the grid and the cursor moves near the form's far corner, away
                ' from the area. After 700 ms the area has shrunk to 6 pixels wide.
                form.Grid.Focus()
                Cursor.Position = form.PointToScreen(New Point(form.ClientSize.Width - 5, form.ClientSize.Height - 5))
                Wait(700)
                Assert.Equal(6, area.Width)
                ' Putting the cursor back over that 6-pixel strip restores the full width within
                ' the next 700 ms.
                Cursor.Position = area.PointToScreen(New Point(3, 100))
                Wait(700)
                Assert.Equal(width, area.Width)
                ' The caption bar's close button closes the window and hides its area.
                CType(area.Controls.Find("CloseButton", True).Single(), Button).PerformClick()
                Assert.False(w.Opened)
                Assert.False(area.Visible)
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub
    <Fact>
    Public Sub ABoundRadioButtonTrackBarAndProgressBarShowTheirColumnsAndTheInputsWriteThem()
        Dim path = WriteProject("订单窗口", "", Sub(ds)
                                               Dim orders = ds.Tables("订单")
                                               orders.Columns.Add("数量", GetType(Integer))
                                               orders.Columns.Add("已付", GetType(Boolean))
                                               orders.Rows(0)("数量") = 3
                                               orders.Rows(0)("已付") = True
                                               orders.Rows(1)("数量") = 50
                                               orders.Rows(1)("已付") = False
                                               Dim controls = ds.Tables("DYNA_FormControls")
                                               For Each c In {ControlTypeEnum.RadioButton, ControlTypeEnum.TrackBar, ControlTypeEnum.ProgressBar}
                                                   ' Each control is named from its enum name plus 1,
                                                   ' such as RadioButton1. Its top is 10 + 40 × the
                                                   ' current row count, and four rows already exist, so
                                                   ' the tops are 170, 210 and 250. The radio button
                                                   ' binds 已付 and the other two bind 数量.
                                                   controls.Rows.Add("订单窗口", c.ToString() & "1", "", CInt(c).ToString, "150," & (10 + 40 * controls.Rows.Count) & ",100,30", "BindingField=" & Uri.EscapeDataString(If(c = ControlTypeEnum.RadioButton, "已付", "数量")) & vbLf)
                                               Next
                                           End Sub)
        Try
            Using form = MainWindowTests.OpenMainForm(path)
                Dim w = GlobalProperties.Forms("订单窗口")
                w.Show()
                Dim radio = CType(w.Controls("RadioButton1"), RadioButton)
                Dim track = CType(w.Controls("TrackBar1"), TrackBar)
                Dim progress = CType(w.Controls("ProgressBar1"), ProgressBar)
                Assert.True(radio.Checked)
                Assert.Equal(3, track.Value)
                Assert.Equal(3, progress.Value)
                form.Grid.CurrentCell = form.Grid.Rows(1).Cells(0)
                Assert.False(radio.Checked)
                ' Row 1's 50 lies outside the track bar's range, so the track bar sits at its
                ' Maximum while the progress bar shows 50.
                Assert.Equal(track.Maximum, track.Value)
                Assert.Equal(50, progress.Value)
                ' Moving the track bar and checking the radio button write 4 and True into row 1,
                ' the current row.
                track.Value = 4
                radio.Checked = True
                Dim row = GlobalProperties.Tables("订单").BaseTable.Rows(1)
                Assert.Equal(4, row("数量"))
                Assert.Equal(True, row("已付"))
                w.Close()
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub
    <Fact>
    Public Sub ABoundListBoxOfATablesValuesSelectsAndACheckedListBoxChecksTheValueOfTheCurrentRowAndWriteTheChoice()
        Dim path = WriteProject("订单窗口", "", Sub(ds)
                                               Dim controls = ds.Tables("DYNA_FormControls")
                                               Dim kinds = ds.Tables.Add("类别表")
                                               kinds.Columns.Add("名称", GetType(String))
                                               ' The list draws on 类别表 with 停用 filtered out by
                                               ' DataFilter and the duplicate 食品 shown once. The
                                               ' items then appear as 日用, 食品, 饮料 rather than in
                                               ' table order.
                                               For Each k In {"食品", "停用", "饮料", "日用", "食品"}
                                                   kinds.Rows.Add(k)
                                               Next
                                               controls.Rows.Add("订单窗口", "ListBox1", "", CInt(ControlTypeEnum.ListBox).ToString, "150,10,100,60", "BindingField=" & Uri.EscapeDataString("类别") & vbLf & "DataSource=" & Uri.EscapeDataString("类别表") & vbLf & "DisplayMember=" & Uri.EscapeDataString("名称") & vbLf & "DataFilter=" & Uri.EscapeDataString("名称 <> '停用'") & vbLf)
                                               ' The checked list box takes its items from
                                               ' ComboList and checks the comma-separated values of
                                               ' 标签 in the current row.
                                               controls.Rows.Add("订单窗口", "CheckedListBox1", "", CInt(ControlTypeEnum.CheckedListBox).ToString, "150,80,100,60", "BindingField=" & Uri.EscapeDataString("标签") & vbLf & "ComboList=" & Uri.EscapeDataString("甲|乙|丙") & vbLf)
                                           End Sub)
        Try
            Using form = MainWindowTests.OpenMainForm(path)
                Dim w = GlobalProperties.Forms("订单窗口")
                w.Show()
                Dim list = CType(w.Controls("ListBox1"), ListBox)
                Dim checks = CType(w.Controls("CheckedListBox1"), CheckedListBox)
                Assert.Equal("食品", list.SelectedItem)
                Assert.Equal({"甲"}, checks.CheckedItems.Cast(Of String).ToArray())
                form.Grid.CurrentCell = form.Grid.Rows(1).Cells(0)
                Assert.Equal("饮料", list.SelectedItem)
                Assert.Equal({"乙", "丙"}, checks.CheckedItems.Cast(Of String).ToArray())
                Assert.Equal({"日用", "食品", "饮料"}, list.Items.Cast(Of String).ToArray())
                list.SelectedItem = "日用"
                ' Checking 甲 adds it to 乙,丙, and the row receives 甲,乙,丙 in list order. Wait(100)
                ' pumps messages before the row is read.
                checks.SetItemChecked(0, True)
                Wait(100)
                Dim row = GlobalProperties.Tables("订单").BaseTable.Rows(1)
                Assert.Equal("日用", row("类别"))
                Assert.Equal("甲,乙,丙", row("标签"))
                w.Close()
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub
    <Fact>
    Public Sub ADropDownBoxOpensItsDropDownWindowUnderItself()
        Dim path = WriteProject("订单窗口", "", Sub(ds)
                                               ' A second design 下拉 with FormStyle=DropDownForm is
                                               ' the drop-down window that DropDownBox1 names in
                                               ' DropFormName.
                                               ds.Tables("DYNA_Forms").Rows.Add("下拉", "订单", "FormStyle=DropDownForm" & vbLf)
                                               ds.Tables("DYNA_FormControls").Rows.Add("订单窗口", "DropDownBox1", "", CInt(ControlTypeEnum.DropDownBox).ToString, "150,10,100,21", "DropFormName=" & Uri.EscapeDataString("下拉") & vbLf)
                                           End Sub)
        Try
            Using form = MainWindowTests.OpenMainForm(path)
                Dim w = GlobalProperties.Forms("订单窗口")
                w.Show()
                Dim box = CType(w.Controls("DropDownBox1"), CustomDropDownBox)
                box.OpenDropDown()
                ' Waits 300 ms so the drop-down window can show before it is checked.
                Wait(300)
                Dim dropDown = GlobalProperties.Forms("下拉")
                Assert.True(dropDown.Opened)
                Dim host = dropDown.Pane.FindForm()
                Assert.Equal(FormBorderStyle.None, host.FormBorderStyle)
                ' The drop-down's borderless host sits at the box's bottom-left corner in screen
                ' coordinates.
                Assert.Equal(box.PointToScreen(New Point(0, box.Height)), host.Location)
                dropDown.Close()
                ' Once the box is read-only, OpenDropDown no longer shows the drop-down window.
                box.ReadOnly = BooleanEnum.TrueString
                box.OpenDropDown()
                Assert.False(dropDown.Opened)
                w.Close()
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub ARunWindowClosedWithItsRecordGridScrolledRightAndDownKeepsTheProgramRunningAndRunsAgainBound()
        Dim path = WriteProject("订单窗口", "", Sub(ds)
                                               ' Eighteen more rows make 20 in all, so row 18 lies
                                               ' far enough down for the record grid to scroll.
                                               For i = 3 To 20
                                                   ds.Tables("订单").Rows.Add("PD" & i, #1/2/2026#, "食品", "甲")
                                               Next
                                           End Sub)
        Try
            Using form = MainWindowTests.OpenMainForm(path)
                MainWindowTests.RibbonButton(form, "新建窗口").PerformClick()
                Dim design = Application.OpenForms.OfType(Of frmChild).Single()
                design.InsertControl(ControlTypeEnum.RecordGrid)
                Dim name = design.Text
                design.Close()
                ' The window runs first as 并列 and then docked, after SetFormStyle changes its
                ' design.
                For Each style In {FormStyleEnum.并列, FormStyleEnum.停靠}
                    If style = FormStyleEnum.停靠 Then DesignWindowTests.SetFormStyle(form, name, style)
                    Dim w = DesignWindowTests.RunWindow(form, name)
                    Dim grid = CType(w.Controls("RecordGrid1"), CustomRecordGrid).Grid
                    ' Row 18 in the 标签 column scrolls the record grid right and down before it
                    ' closes. The main form must stay visible, and the reopened window's record
                    ' grid must follow the main grid to row 1.
                    grid.CurrentCell = grid.Rows(18).Cells("标签")
                    w.Close()
                    Application.DoEvents()
                    Assert.True(form.Visible)
                    form.Grid.CurrentCell = form.Grid.Rows(1).Cells(0)
                    w = DesignWindowTests.RunWindow(form, name)
                    Assert.Equal(1, CType(w.Controls("RecordGrid1"), CustomRecordGrid).Grid.CurrentCellAddress.Y)
                    w.Close()
                Next
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub
End Class
