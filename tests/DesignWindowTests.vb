Imports System.ComponentModel
Imports System.Drawing
Imports System.IO
Imports System.Reflection
Imports Evvivia

''' <summary>
''' The form designer, started from the 设计 tab of the main window's ribbon.
''' </summary>
<Collection("GlobalProperties")>
Public Class DesignWindowTests

    ''' <summary>
    ''' Builds a one-table project, 订单, with String, Date, Integer and Boolean columns and two rows.
    ''' It writes it to a new XML file in the temp folder and returns its path. Each test deletes
    ''' that file in its Finally block, so a failed assertion still removes it.
    ''' </summary>
    Private Shared Function WriteProject() As String
        Dim ds As New System.Data.DataSet("Project")
        Dim orders = ds.Tables.Add("订单")
        orders.Columns.Add("产品", GetType(String))
        orders.Columns.Add("日期", GetType(Date))
        orders.Columns.Add("数量", GetType(Integer))
        orders.Columns.Add("已付", GetType(Boolean))
        ' The first row's 产品 value "PD01" is what later tests expect to find in running grids,
        ' bound bar codes and the main grid's first row.
        orders.Rows.Add("PD01", #1/2/2026#, 3, True)
        orders.Rows.Add("PD02", #1/3/2026#, 5, False)
        ' The GUID in "N" format is 32 hex digits without hyphens, so tests that run one after
        ' another never share a project file.
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".xml")
        ' WriteSchema stores the column types with the data, so on reload 日期, 数量 and 已付 come back
        ' as Date, Integer and Boolean rather than as strings.
        ds.WriteXml(path, System.Data.XmlWriteMode.WriteSchema)
        Return path
    End Function

    ''' <summary>
    ''' Raises a protected On* method of a control, as Windows Forms does on input.
    ''' </summary>
    Private Shared Sub Raise(ByVal c As Control, ByVal name As String, ByVal e As EventArgs)
        ' The method is looked up first as a non-public instance method of Control, and only if
        ' that fails on the control's runtime type, which covers handlers such as
        ' OnBeforeLabelEdit that only TreeView declares. Invoking a virtual MethodInfo dispatches
        ' to the control's own override. If neither type has the name, the Invoke call fails on
        ' Nothing.
        Call If(GetType(Control).GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic), c.GetType().GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic)).Invoke(c, {e})
    End Sub

    ''' <summary>
    ''' Simulates a left-button drag starting at client point (2,2): a down, one move halfway and an
    ''' up at the full offset. With dx=30 and dy=20 the move goes to (17,12) and the up to (32,22).
    ''' Integer division keeps the halfway point whole.
    ''' </summary>
    Private Shared Sub Drag(ByVal c As Control, ByVal dx As Integer, ByVal dy As Integer)
        Raise(c, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 2, 2, 0))
        Raise(c, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 2 + dx \ 2, 2 + dy \ 2, 0))
        Raise(c, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 2 + dx, 2 + dy, 0))
    End Sub

    ''' <summary>
    ''' Picks an item of a drop-down button of the design window's tool strip.
    ''' </summary>
    Private Shared Sub Pick(ByVal menu As ToolStripDropDownButton, ByVal text As String)
        ' The drop-down is opened before an item is clicked and closed afterwards, as a user's
        ' pick would do. First throws if no item has exactly that text, which fails the test at
        ' once.
        menu.ShowDropDown()
        menu.DropDownItems.Cast(Of ToolStripItem).First(Function(i) i.Text = text).PerformClick()
        menu.HideDropDown()
    End Sub

    ''' <summary>
    ''' Inserts a column's control through the control-kind dialog, driven from a timer.
    ''' </summary>
    Private Shared Sub InsertColumn(ByVal w As frmChild, ByVal column As String, ByVal setKind As Action(Of frmInsertControl))
        ' Picking a column opens the control-kind dialog, and the test expects Pick not to return
        ' until that dialog has closed. So the dialog can only be answered from Tick handlers that
        ' run on the UI thread while the dialog is up. Each tick looks for an open
        ' frmInsertControl and returns quietly until one exists.
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   Dim d = Application.OpenForms.OfType(Of frmInsertControl).FirstOrDefault()
                                   If d Is Nothing Then Return
                                   ' The timer is stopped before the dialog is touched, so a tick
                                   ' that arrives while setKind or the OK click is still running
                                   ' cannot answer the dialog a second time.
                                   timer.Stop()
                                   setKind(d)
                                   d.Button1.PerformClick()
                               End Sub
        timer.Start()
        ' Pick only returns after the tick handler has confirmed the dialog; the column's control
        ' is then the last holder in ListContols.
        Pick(w.mnuInsertColumn, column)
        ' The timer is disposed once Pick returns, which also stops it if no dialog ever appeared.
        timer.Dispose()
    End Sub

    ''' <summary>
    ''' Edits a row of the design window's property grid as a user does.
    ''' </summary>
    Friend Shared Function EditInGrid(ByVal w As frmChild, ByVal name As String, ByVal value As Object) As Boolean
        ' Needs a selected row in PropertyGrid1; without one item is Nothing and the loop fails.
        ' Climbing Parent up to the root lets the search cover every row of the grid, whichever
        ' row was selected before.
        Dim item = w.PropertyGrid1.SelectedGridItem
        Do While item.Parent IsNot Nothing
            item = item.Parent
        Loop
        ' Category rows carry no PropertyDescriptor, so they are skipped before names are
        ' compared. First throws if the shown object has no property with that name.
        Dim found = Flatten(item).First(Function(i) i.PropertyDescriptor IsNot Nothing AndAlso i.PropertyDescriptor.Name = name)
        ' The found row is made the grid's selected item before the value is set, so the grid is
        ' in the state it has after a user clicks the row.
        w.PropertyGrid1.SelectedGridItem = found
        ' The second slot receives the by-reference String argument; it is passed as Nothing and
        ' its value is never read afterwards.
        Dim args As Object() = {value, Nothing}
        ' Binds, on the row's runtime type, to an instance method named SetValue that takes an
        ' Object and a ByRef String, and returns its Boolean result. Tests treat False as the
        ' value being refused, for example "abc" for a numeric Value or a zero SplitterWidth.
        Return CBool(found.GetType().GetMethod("SetValue", BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic, Nothing, {GetType(Object), GetType(String).MakeByRefType()}, Nothing).Invoke(found, args))
    End Function

    Private Shared Function Flatten(ByVal item As GridItem) As IEnumerable(Of GridItem)
        ' Walks the tree in pre-order, the item first and then each child's subtree in grid order.
        ' A root holding category A, which holds Text and Name, yields root, A, Text, Name.
        ' Nothing is cached, so each call sees the grid as it is at that moment.
        Return {item}.Concat(item.GridItems.Cast(Of GridItem).SelectMany(Function(i) Flatten(i)))
    End Function

    <Fact>
    Public Sub AWindowIsDesignedSavedClosedAndReopenedUnchanged()
        ' Every test that opens the main window gets its own project file, and the Finally block
        ' deletes it even when an assertion fails.
        Dim path = WriteProject()
        Try
            Dim saved As String
            Using form = MainWindowTests.OpenMainForm(path)
                MainWindowTests.RibbonButton(form, "新建窗口").PerformClick()
                Dim w = Application.OpenForms.OfType(Of frmChild).Single()
                ' With nothing selected yet, the grid shows the window's own sheet,
                ' MyFormProperty.
                Assert.Same(w.MyFormProperty, w.PropertyGrid1.SelectedObject)
                Pick(w.mnuInsertControl, "GroupBox")
                Dim group = w.ListContols.Single()
                InsertColumn(w, "日期", Sub(d) d.rdoDateTimePicker.Checked = True)
                Dim dateBox = w.ListContols.Last()
                Assert.Same(group.ChildControl, dateBox.Parent)
                Assert.IsType(Of CustomDateTimePicker)(dateBox.ChildControl)
                ' A click on the design window itself comes between the inserts, as a user
                ' clicking empty space would do, before the next column is placed.
                Raise(w, "OnClick", EventArgs.Empty)
                InsertColumn(w, "产品", Sub(d) d.rdoTextBox.Checked = True)
                Dim textBox = w.ListContols.Last()
                ' The assertion relies on inserting the 产品 column adding two holders: a caption
                ' whose text is the column name, and then the text box. So the second-last holder
                ' carries "产品".
                Assert.Equal("产品", w.ListContols(w.ListContols.Count - 2).ChildControl.Text)
                InsertColumn(w, "数量", Sub(d) d.rdoComboBox.Checked = True)
                InsertColumn(w, "已付", Sub(d) d.rdoCheckBox.Checked = True)
                Dim check = w.ListContols.Last()
                Assert.IsType(Of CustomCheckBox)(check.ChildControl)
                ' BindingField is read through TypeDescriptor on the check's sheet, the same way
                ' the property grid reads it, to show that the inserted control is bound to the 已付
                ' column.
                Assert.Equal("已付", TypeDescriptor.GetProperties(w.SheetOf(check))("BindingField").GetValue(w.SheetOf(check)))

                ' A click on the inner TextBox, not on the holder, is expected to select the
                ' holder and put its sheet in the grid.
                Raise(textBox.ChildControl, "OnClick", EventArgs.Empty)
                Assert.Same(w.SheetOf(textBox), w.PropertyGrid1.SelectedObject)
                Dim start = textBox.Location
                Dim drager = w.Controls.OfType(Of DragerBox).Single()
                Drag(drager, 30, 20)
                Assert.Equal(start + New Size(30, 20), textBox.Location)
                Dim width = textBox.Width
                ' The single SizerBox widens the holder by 40 pixels, and the inner control must
                ' follow, so both widths are checked.
                Drag(w.Controls.OfType(Of SizerBox).Single(), 40, 0)
                Assert.Equal(width + 40, textBox.Width)
                Assert.Equal(width + 40, textBox.ChildControl.Width)
                Assert.True(EditInGrid(w, "TextAlign", HorizontalAlignment.Right))
                Assert.Equal(HorizontalAlignment.Right, CType(textBox.ChildControl, TextBox).TextAlign)

                ' Three undos take back the last three steps in reverse order: the TextAlign edit,
                ' the widening and the drag. The asserts below check each one.
                For i = 1 To 3
                    w.btnUndo.PerformClick()
                Next
                Assert.Equal(HorizontalAlignment.Left, CType(textBox.ChildControl, TextBox).TextAlign)
                Assert.Equal(width, textBox.Width)
                Assert.Equal(start, textBox.Location)
                ' Three redos reapply the drag, the widening and the alignment in their original
                ' order.
                For i = 1 To 3
                    w.btnRedo.PerformClick()
                Next
                Assert.Equal(start + New Size(30, 20), textBox.Location)
                Assert.Equal(width + 40, textBox.Width)
                Assert.Equal(HorizontalAlignment.Right, CType(textBox.ChildControl, TextBox).TextAlign)
                Dim sheet = w.SheetOf(textBox)
                ' After redo, the sheet's Left and Top must match the holder's position, so the
                ' sheet follows moves made with the mouse and with undo or redo.
                Assert.Equal(textBox.Left, TypeDescriptor.GetProperties(sheet)("Left").GetValue(sheet))
                Assert.Equal(textBox.Top, TypeDescriptor.GetProperties(sheet)("Top").GetValue(sheet))
                ' Setting Left to 120 in the grid moves the holder only horizontally: Y stays at
                ' start.Y + 20 from the drag. The inner control stays at (0,0) inside its holder.
                Assert.True(EditInGrid(w, "Left", 120))
                Assert.Equal(New Point(120, start.Y + 20), textBox.Location)
                Assert.Equal(Point.Empty, textBox.ChildControl.Location)
                ' A mouse down followed by a click on the check box's inner control only selects
                ' its holder. The box stays unchecked, so a click in the designer does not toggle
                ' it.
                Raise(check.ChildControl, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 2, 2, 0))
                Raise(check.ChildControl, "OnClick", EventArgs.Empty)
                Assert.Same(w.SheetOf(check), w.PropertyGrid1.SelectedObject)
                Assert.False(CType(check.ChildControl, CheckBox).Checked)

                ' The first press enters tab-order mode and gives each holder a TabIndexBox.
                ' Clicks in that mode number controls in click order, so the check box gets 0 and
                ' the text box 1. The second press leaves the mode and removes the boxes again.
                w.btnTabOrder.PerformClick()
                Assert.NotNull(check.TabIndexBox)
                Raise(check.ChildControl, "OnClick", EventArgs.Empty)
                Raise(textBox.ChildControl, "OnClick", EventArgs.Empty)
                w.btnTabOrder.PerformClick()
                Assert.Equal(0, check.ChildControl.TabIndex)
                Assert.Equal(1, textBox.ChildControl.TabIndex)
                Assert.Null(check.TabIndexBox)

                ' The description is taken before anything is closed. Closing the design and then
                ' the main window stores the design in the project file, which the second Using
                ' block opens anew.
                saved = Describe(w)
                w.Close()
                form.Close()
            End Using
            Using form = MainWindowTests.OpenMainForm(path)
                ' "窗口1" is the ribbon button the first new window gets in these tests. Clicking it
                ' reopens that design from what was stored.
                MainWindowTests.RibbonButton(form, "窗口1").PerformClick()
                Dim w = Application.OpenForms.OfType(Of frmChild).Single()
                ' Equal descriptions mean that every holder's name, kind, bounds, parent, tab
                ' index, text and sheet TextAlign survived the save and reload.
                Assert.Equal(saved, Describe(w))
                w.Close()
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub

    ''' <summary>
    ''' Holders are ordered by Name so that the order of ListContols does not matter. Each holder
    ''' becomes a comma-joined record, and records are joined with semicolons. If a sheet has no
    ''' TextAlign property, the lookup yields Nothing, and the null-conditional calls turn it into
    ''' an empty last field instead of throwing. Rectangle.ToString gives
    ''' "{X=..,Y=..,Width=..,Height=..}", which itself contains commas, so the string is only for
    ''' whole-string comparison, not for splitting.
    ''' </summary>
    Private Shared Function Describe(ByVal w As frmChild) As String
        Return String.Join(";", w.ListContols.OrderBy(Function(h) h.Name).Select(Function(h) h.Name & "," & h.HolderType & "," & h.Bounds.ToString & "," & h.Parent.Name & "," & h.ChildControl.TabIndex & "," & h.ChildControl.Text & "," & TypeDescriptor.GetProperties(w.SheetOf(h))("TextAlign")?.GetValue(w.SheetOf(h))?.ToString))
    End Function

    <Fact>
    Public Sub EachKindOfTheInsertMenuShowsItsSheetAndContainersKeepTheirChildren()
        Dim path = WriteProject()
        Try
            Using form = MainWindowTests.OpenMainForm(path)
                MainWindowTests.RibbonButton(form, "新建窗口").PerformClick()
                Dim w = Application.OpenForms.OfType(Of frmChild).Single()
                Dim containers As New List(Of ControlHolder)
                For Each kind In FormFunctions.ControlTypes
                    ' The selection is cleared before each insert; otherwise a kind would be
                    ' placed inside a container inserted just before it.
                    w.SelectOnly(Nothing)
                    Pick(w.mnuInsertControl, kind.ToString)
                    Dim h = w.ListContols.Last()
                    Assert.Equal(kind, h.HolderType)
                    Dim sheet = w.SheetOf(h)
                    Assert.Same(sheet, w.PropertyGrid1.SelectedObject)
                    ' Every browsable property of the new sheet is read once and the value thrown
                    ' away, so any getter that throws for a fresh control fails the test.
                    For Each pd As PropertyDescriptor In TypeDescriptor.GetProperties(sheet, {BrowsableAttribute.Yes})
                        pd.GetValue(sheet)
                    Next
                    If h.IsContainer Then containers.Add(h)
                Next
                Dim children As New Dictionary(Of String, String)
                For Each c In containers
                    ' The container is selected first, so the Label picked next is placed inside
                    ' it.
                    w.SelectOnly(c)
                    Pick(w.mnuInsertControl, "Label")
                    Dim label = w.ListContols.Last()
                    Assert.Same(c, label.ParentHolder)
                    Assert.True(c.ChildControl.Contains(label))
                    ' The dictionary is keyed by label name. A name handed out twice would
                    ' overwrite an entry and lower the count checked below.
                    children(label.Name) = c.Name
                Next
                ' Six is the number of container kinds the test expects FormFunctions.ControlTypes
                ' to contain.
                Assert.Equal(6, children.Count)
                w.Close()
                ' After the design is closed, the window's ribbon button rebuilds it from the
                ' stored design. Each label must come back under the same container and inside
                ' that container's inner control.
                MainWindowTests.RibbonButton(form, "窗口1").PerformClick()
                w = Application.OpenForms.OfType(Of frmChild).Single()
                For Each pair In children
                    Dim label = w.ListContols.Single(Function(x) x.Name = pair.Key)
                    Assert.Equal(pair.Value, label.ParentHolder.Name)
                    Assert.True(label.ParentHolder.ChildControl.Contains(label))
                Next
                w.Close()
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub DeleteCopyAndSheetEditsAreUndoneAndRedoneAndABadNumberIsRefused()
        ' This test needs no project: a bare frmChild is shown and controls are inserted straight
        ' through InsertControl.
        Using w As New frmChild
            w.Show()
            Dim box = w.InsertControl(ControlTypeEnum.NumericComboBox)
            Dim sheet = CType(w.SheetOf(box), NumericComboBoxProperty)
            ' "abc" is refused as a NumericComboBox Value. The sheet keeps Nothing, and the undo
            ' history holds a single entry.
            Assert.False(EditInGrid(w, "Value", "abc"))
            Assert.Null(sheet.Value)
            Assert.Equal(1, w.UndoInfo.Count)
            Assert.True(EditInGrid(w, "Value", "12.5"))
            Assert.Equal("12.5", sheet.Value)

            Dim start = box.Location
            ' The Right arrow key on the holder's FocusLabel nudges it by one pixel, and one undo
            ' returns it to start.
            Raise(box.FocusLabel, "OnKeyDown", New System.Windows.Forms.KeyEventArgs(Keys.Right))
            Assert.Equal(start + New Size(1, 0), box.Location)
            w.btnUndo.PerformClick()
            Assert.Equal(start, box.Location)

            ' Copy adds a new holder whose sheet carries the same Value. The copy sits 10 pixels
            ' right of and 10 pixels below the original.
            w.btnCopy.PerformClick()
            Dim copy = w.ListContols.Last()
            Assert.NotSame(box, copy)
            Assert.Equal("12.5", CType(w.SheetOf(copy), NumericComboBoxProperty).Value)
            Assert.Equal(box.Location + New Size(10, 10), copy.Location)
            ' The delete takes the copy off the window and out of ListContols. The first undo puts
            ' it back on w, and the second undo takes back the copy itself. Two redos then copy
            ' and delete again.
            w.btnDelete.PerformClick()
            Assert.Null(copy.Parent)
            Assert.DoesNotContain(copy, w.ListContols)
            w.btnUndo.PerformClick()
            Assert.Same(w, copy.Parent)
            w.btnUndo.PerformClick()
            Assert.DoesNotContain(copy, w.ListContols)
            w.btnRedo.PerformClick()
            w.btnRedo.PerformClick()
            Assert.Null(copy.Parent)
            ' Three undos take back the delete, the copy and then the "12.5" edit; the one-pixel
            ' nudge had already been undone. So Value is back to Nothing.
            w.btnUndo.PerformClick()
            w.btnUndo.PerformClick()
            w.btnUndo.PerformClick()
            Assert.Null(sheet.Value)

            w.InsertControl(ControlTypeEnum.NumericComboBox)
            ' Of these two format strings, "X2" is expected to be refused and "n4" accepted.
            Assert.False(EditInGrid(w, "FormatString", "X2"))
            Assert.True(EditInGrid(w, "FormatString", "n4"))
            Dim split = CType(w.InsertControl(ControlTypeEnum.SplitContainer).ChildControl, SplitContainer)
            ' A SplitterWidth of 0 is refused, while 6 is accepted and reaches the SplitContainer
            ' itself.
            Assert.False(EditInGrid(w, "SplitterWidth", 0))
            Assert.True(EditInGrid(w, "SplitterWidth", 6))
            Assert.Equal(6, split.SplitterWidth)

            Dim label = w.InsertControl(ControlTypeEnum.Label)
            ' A double-click on the label starts in-place editing in its FocusLabel. The typed
            ' text only reaches the label when Enter is pressed, and one undo restores its first
            ' text, "Label1".
            Raise(label.ChildControl, "OnDoubleClick", EventArgs.Empty)
            label.FocusLabel.Text = "数量"
            Raise(label.FocusLabel, "OnKeyDown", New System.Windows.Forms.KeyEventArgs(Keys.Enter))
            Assert.Equal("数量", label.ChildControl.Text)
            w.btnUndo.PerformClick()
            Assert.Equal("Label1", label.ChildControl.Text)

            ' With the selection cleared, the grid shows the window's sheet again. Its Text starts
            ' as Nothing, as the undo check below shows.
            w.SelectOnly(Nothing)
            Assert.True(EditInGrid(w, "Text", "订单窗口"))
            Assert.Equal("订单窗口", w.MyFormProperty.Text)
            w.btnUndo.PerformClick()
            Assert.Null(w.MyFormProperty.Text)
            w.btnRedo.PerformClick()
            Assert.Equal("订单窗口", w.MyFormProperty.Text)
        End Using
    End Sub

    <Fact>
    Public Sub PageSetupIsKeptWithTheDesignAndRefusesABadMargin()
        Dim path = WriteProject()
        Try
            Using form = MainWindowTests.OpenMainForm(path)
                MainWindowTests.RibbonButton(form, "新建窗口").PerformClick()
                Dim w = Application.OpenForms.OfType(Of frmChild).Single()
                Dim refused, tried As Boolean
                Dim timer As New Timer With {.Interval = 50}
                AddHandler timer.Tick, Sub()
                                           ' Any open form other than the main window, the design
                                           ' and the page-setup dialog is taken to be the box that
                                           ' refuses the bad margin. It is closed and refused is
                                           ' set, and this check comes before anything else so the
                                           ' box never blocks the next ticks.
                                           Dim box = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) Not TypeOf f Is MainForm AndAlso Not TypeOf f Is frmChild AndAlso Not TypeOf f Is frmFormPageSetup)
                                           If box IsNot Nothing Then
                                               refused = True
                                               box.Close()
                                               Return
                                           End If
                                           Dim d = Application.OpenForms.OfType(Of frmFormPageSetup).FirstOrDefault()
                                           ' Ticks wait until the page-setup dialog exists and is
                                           ' visible before typing into it.
                                           If d Is Nothing OrElse Not d.Visible Then Return
                                           If Not tried Then
                                               tried = True
                                               ' First visit: a non-numeric left margin is typed
                                               ' and OK is queued. tried makes sure this is done
                                               ' only once.
                                               d.txtLeftMargin.Text = "左"
                                               ' BeginInvoke lets this tick return before OK is
                                               ' handled. The box that OK raises is then found and
                                               ' closed by a later tick, instead of being opened
                                               ' inside this handler.
                                               d.BeginInvoke(New MethodInvoker(AddressOf d.btnOK.PerformClick))
                                           ElseIf refused Then
                                               timer.Stop()
                                               d.txtLeftMargin.Text = "20"
                                               d.txtPaperWidth.Text = "148"
                                               d.txtPaperHeight.Text = "210"
                                               d.rdoLandScape.Checked = True
                                               d.btnOK.PerformClick()
                                           End If
                                       End Sub
                timer.Start()
                w.btnPageSetup.PerformClick()
                timer.Dispose()
                Assert.True(refused)
                Assert.True(w.MyFormProperty.Page.Landscape)
                ' The asserted numbers equal the typed values read as millimetres and stored in
                ' hundredths of an inch, then rounded: 20/25.4×100 ≈ 78.7 → 79, 148 → 583, and 210
                ' → 827.
                Assert.Equal(79, w.MyFormProperty.Page.Margins.Left)
                w.Close()
                MainWindowTests.RibbonButton(form, "窗口1").PerformClick()
                w = Application.OpenForms.OfType(Of frmChild).Single()
                Dim page = w.MyFormProperty.Page
                Assert.True(page.Landscape)
                Assert.Equal(79, page.Margins.Left)
                ' The paper keeps its portrait width and height even though Landscape is set, so
                ' orientation is stored apart from the size.
                Assert.Equal(583, page.PaperSize.Width)
                Assert.Equal(827, page.PaperSize.Height)
                w.Close()
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub TreeNodesAreEditedUndoneAndKeptWithTheDesign()
        Dim path = WriteProject()
        Try
            Using form = MainWindowTests.OpenMainForm(path)
                MainWindowTests.RibbonButton(form, "新建窗口").PerformClick()
                Dim w = Application.OpenForms.OfType(Of frmChild).Single()
                Dim tree = CType(w.InsertControl(ControlTypeEnum.TreeView).ChildControl, TreeView)
                Dim timer As New Timer With {.Interval = 50}
                ' The timer drives the node editor that the 编辑节点 ribbon button opens. It adds root
                ' 华东, adds child 上海, adds sibling 南京 and moves it up, then adds a second root and
                ' deletes it. The result is 华东 with children 南京 and 上海.
                AddHandler timer.Tick, Sub()
                                           Dim d = Application.OpenForms.OfType(Of frmTreeViewEditor).FirstOrDefault()
                                           If d Is Nothing OrElse Not d.Visible Then Return
                                           timer.Stop()
                                           d.btnAdd.PerformClick()
                                           d.txtNodeText.Text = "华东"
                                           d.btnAddChild.PerformClick()
                                           d.txtNodeText.Text = "上海"
                                           d.btnAdd.PerformClick()
                                           d.txtNodeText.Text = "南京"
                                           d.btnUp.PerformClick()
                                           ' Selecting the first root before Add makes the extra
                                           ' node a root, and the Delete that follows removes it
                                           ' again, so only the 华东 tree is left.
                                           d.TreeView1.SelectedNode = d.TreeView1.Nodes(0)
                                           d.btnAdd.PerformClick()
                                           d.btnDelete.PerformClick()
                                           d.btnOK.PerformClick()
                                       End Sub
                timer.Start()
                MainWindowTests.RibbonButton(form, "编辑节点").PerformClick()
                timer.Dispose()
                ' ToText writes one line per node, each ending in a line feed, with one tab of
                ' indent per level below the root.
                Assert.Equal("华东" & vbLf & vbTab & "南京" & vbLf & vbTab & "上海" & vbLf, frmTreeEditor.ToText(tree.Nodes))
                ' The whole editor session is expected to be one undo step: one undo empties the
                ' tree, and one redo brings back all three nodes.
                w.btnUndo.PerformClick()
                Assert.Equal(0, tree.Nodes.Count)
                w.btnRedo.PerformClick()
                Assert.Equal("南京", tree.Nodes(0).Nodes(0).Text)
                ' Raising the label-edit events does not change the node, so its Text is set by
                ' hand as the tree would after a user's edit. Undo must still restore "华东".
                Raise(tree, "OnBeforeLabelEdit", New NodeLabelEditEventArgs(tree.Nodes(0)))
                Raise(tree, "OnAfterLabelEdit", New NodeLabelEditEventArgs(tree.Nodes(0), "江苏"))
                tree.Nodes(0).Text = "江苏"
                w.btnUndo.PerformClick()
                Assert.Equal("华东", tree.Nodes(0).Text)
                ' Keys go to the tree holder's FocusLabel, where the designer takes tree-editing
                ' shortcuts. Insert adds a node, Ctrl+Right puts it as the third child of 华东,
                ' Ctrl+Up moves it to second place, and Ctrl+Delete on the selected root empties
                ' the tree.
                Dim press = Sub(k As Keys) Raise(CType(tree.Parent, ControlHolder).FocusLabel, "OnKeyDown", New System.Windows.Forms.KeyEventArgs(k))
                press(Keys.Insert)
                press(Keys.Control Or Keys.Right)
                Assert.Equal("节点4", tree.Nodes(0).Nodes(2).Text)
                press(Keys.Control Or Keys.Up)
                Assert.Equal("节点4", tree.Nodes(0).Nodes(1).Text)
                tree.SelectedNode = tree.Nodes(0)
                press(Keys.Control Or Keys.Delete)
                Assert.Equal(0, tree.Nodes.Count)
                ' Each of the four key actions is one undo step, so four undos bring back the tree
                ' from the editor and four redos empty it again.
                For i = 1 To 4
                    w.btnUndo.PerformClick()
                Next
                Assert.Equal("华东" & vbLf & vbTab & "南京" & vbLf & vbTab & "上海" & vbLf, frmTreeEditor.ToText(tree.Nodes))
                For i = 1 To 4
                    w.btnRedo.PerformClick()
                Next
                Assert.Equal(0, tree.Nodes.Count)
                ' The tree is left restored, so the design stored on close has the three-node tree
                ' that the reopened window is checked against.
                For i = 1 To 4
                    w.btnUndo.PerformClick()
                Next
                w.Close()
                MainWindowTests.RibbonButton(form, "窗口1").PerformClick()
                w = Application.OpenForms.OfType(Of frmChild).Single()
                tree = CType(w.ListContols.Single().ChildControl, TreeView)
                Assert.Equal("华东" & vbLf & vbTab & "南京" & vbLf & vbTab & "上海" & vbLf, frmTreeEditor.ToText(tree.Nodes))
                w.Close()
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub TabPagesAreAddedMovedDeletedUndoneAndKeptWithTheDesign()
        Dim path = WriteProject()
        Try
            Using form = MainWindowTests.OpenMainForm(path)
                MainWindowTests.RibbonButton(form, "新建窗口").PerformClick()
                Dim w = Application.OpenForms.OfType(Of frmChild).Single()
                Dim holder = w.InsertControl(ControlTypeEnum.TabControl)
                Dim tab = CType(holder.ChildControl, TabControl)
                ' The added page becomes the selected one, index 1, and the Label inserted next is
                ' placed on that page.
                w.btnAddPage.PerformClick()
                Assert.Equal(1, tab.SelectedIndex)
                Dim label = w.InsertControl(ControlTypeEnum.Label)
                Assert.Same(tab.TabPages(1), label.Parent)
                ' A click on the tab control selects its holder, which the page buttons act on.
                ' Move brings the selected second page to the front, carrying the label.
                Raise(tab, "OnClick", EventArgs.Empty)
                w.btnMovePage.PerformClick()
                Assert.Same(label.Parent, tab.TabPages(0))
                ' Deleting the selected page also removes the label it holds from ListContols,
                ' leaving a single page.
                w.btnDeletePage.PerformClick()
                Assert.Equal(1, tab.TabPages.Count)
                Assert.DoesNotContain(label, w.ListContols)
                ' The first undo restores the page with its label at index 0, and the second undo
                ' takes back the move. The redo that follows moves it to the front again.
                w.btnUndo.PerformClick()
                Assert.Same(label.Parent, tab.TabPages(0))
                Assert.Contains(label, w.ListContols)
                w.btnUndo.PerformClick()
                Assert.Same(label.Parent, tab.TabPages(1))
                w.btnRedo.PerformClick()
                ' PagesText gives one "Name|Text" line per page, in tab order, joined with line
                ' feeds.
                Assert.Equal("Page2|页面2" & vbLf & "Page1|页面1", FormFunctions.PagesText(tab))
                Raise(tab, "OnClick", EventArgs.Empty)
                Assert.True(EditInGrid(w, "TextOfSelectedTab", "明细"))
                ' A page-text edit made through the holder's sheet is recorded as a
                ' TabPagePropertyChangedInfo, so one undo restores the front page's text to 页面2.
                Assert.IsType(Of TabPagePropertyChangedInfo)(w.UndoInfo.Last())
                w.btnUndo.PerformClick()
                Assert.Equal("页面2", tab.TabPages(0).Text)
                w.Close()
                MainWindowTests.RibbonButton(form, "窗口1").PerformClick()
                w = Application.OpenForms.OfType(Of frmChild).Single()
                label = w.ListContols.Single(Function(h) h.HolderType = ControlTypeEnum.Label)
                tab = CType(label.ParentHolder.ChildControl, TabControl)
                Assert.Equal("Page2|页面2" & vbLf & "Page1|页面1", FormFunctions.PagesText(tab))
                Assert.Same(tab.TabPages(0), label.Parent)
                w.Close()
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub APageClickedInADesignShowsThePagesSheetAndATableGridIsInsertedWithItsSheet()
        Dim path = WriteProject()
        Try
            Using form = MainWindowTests.OpenMainForm(path)
                MainWindowTests.RibbonButton(form, "新建窗口").PerformClick()
                Dim w = Application.OpenForms.OfType(Of frmChild).Single()
                Dim tabHolder = w.InsertControl(ControlTypeEnum.TabControl)
                Dim tab = CType(tabHolder.ChildControl, TabControl)
                w.btnAddPage.PerformClick()
                ' A click on a page, rather than on the tab control, puts a page sheet in the
                ' grid, and that sheet stays selected after its ImageFile is edited.
                Raise(tab.TabPages(1), "OnClick", EventArgs.Empty)
                Assert.IsType(Of CustomDockingTabPageProperty)(w.PropertyGrid1.SelectedObject)
                Assert.True(EditInGrid(w, "Text", "明细"))
                Assert.Equal("明细", tab.TabPages(1).Text)
                Assert.True(EditInGrid(w, "ImageFile", "Images\a.png"))
                Assert.IsType(Of CustomDockingTabPageProperty)(w.PropertyGrid1.SelectedObject)
                ' While the page is selected, a Label picked from the menu lands on that page.
                Pick(w.mnuInsertControl, "Label")
                Assert.Same(tab.TabPages(1), w.ListContols.Last().Parent)
                Dim bar = CType(w.InsertControl(ControlTypeEnum.NavBar).ChildControl, TabControl)
                Raise(bar.TabPages(0), "OnClick", EventArgs.Empty)
                ' A NavBar's inner control is a TabControl. HeaderText on its page sheet changes
                ' the page text, undo restores "面板1", and the redo leaves "客户" to be stored.
                Assert.True(EditInGrid(w, "HeaderText", "客户"))
                Assert.Equal("客户", bar.TabPages(0).Text)
                w.btnUndo.PerformClick()
                Assert.Equal("面板1", bar.TabPages(0).Text)
                w.btnRedo.PerformClick()

                ' With nothing selected, the Table goes onto the window, and its sheet is a
                ' TableGridProperty.
                w.SelectOnly(Nothing)
                Pick(w.mnuInsertControl, "Table")
                Dim grid = w.ListContols.Last()
                Assert.IsType(Of CustomTable)(grid.ChildControl)
                Assert.IsType(Of TableGridProperty)(w.PropertyGrid1.SelectedObject)
                Assert.True(EditInGrid(w, "RelationTable", "订单"))
                Assert.True(EditInGrid(w, "Width", 260))
                Assert.Equal(260, grid.Width)
                Assert.True(EditInGrid(w, "Top", 300))
                Assert.Equal(300, grid.Top)
                Dim bounds = grid.Bounds
                w.Close()
                MainWindowTests.RibbonButton(form, "窗口1").PerformClick()
                w = Application.OpenForms.OfType(Of frmChild).Single()
                grid = w.ListContols.Single(Function(h) h.HolderType = ControlTypeEnum.Table)
                Assert.Equal(bounds, grid.Bounds)
                Assert.Equal("订单", CType(w.SheetOf(grid), TableGridProperty).RelationTable)
                tab = CType(w.ListContols.Single(Function(h) h.HolderType = ControlTypeEnum.TabControl).ChildControl, TabControl)
                ' A page with an image file gets the path after a tab in its PagesText line; a
                ' page without one has nothing after its text.
                Assert.Equal("Page1|页面1" & vbLf & "Page2|明细" & vbTab & "Images\a.png", FormFunctions.PagesText(tab))
                bar = CType(w.ListContols.Single(Function(h) h.HolderType = ControlTypeEnum.NavBar).ChildControl, TabControl)
                Assert.Equal("客户", bar.TabPages(0).Text)
                w.Close()
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub ReadOnlyFollowsTheSheetOrTheWindowsTableAndEventScriptsAreKept()
        Dim path = WriteProject()
        Try
            Using form = MainWindowTests.OpenMainForm(path)
                MainWindowTests.RibbonButton(form, "新建窗口").PerformClick()
                Dim w = Application.OpenForms.OfType(Of frmChild).Single()
                InsertColumn(w, "产品", Sub(d) d.rdoTextBox.Checked = True)
                Dim box = CType(w.ListContols.Last().ChildControl, TextBox)
                ' ReadOnly is a three-way BooleanEnum. TrueString makes the box read-only, while
                ' Default makes it follow the ReadOnly of the 订单 table in GlobalProperties.
                Assert.True(EditInGrid(w, "ReadOnly", BooleanEnum.TrueString))
                Assert.True(box.ReadOnly)
                Assert.True(EditInGrid(w, "ReadOnly", BooleanEnum.Default))
                Assert.Equal(GlobalProperties.Tables("订单").ReadOnly, box.ReadOnly)
                InsertColumn(w, "已付", Sub(d) d.rdoCheckBox.Checked = True)
                Dim check = w.ListContols.Last()
                ' For a check box, ReadOnly shows up as a disabled control rather than as a
                ' ReadOnly property.
                Assert.True(EditInGrid(w, "ReadOnly", BooleanEnum.TrueString))
                Assert.False(check.ChildControl.Enabled)
                ' An EventString holds script text for the Click event, and after reopening, its
                ' ToString must give back exactly the same text.
                Assert.True(EditInGrid(w, "Click", New EventString("Vars(""状态"") = ""已付""")))
                w.Close()
                MainWindowTests.RibbonButton(form, "窗口1").PerformClick()
                w = Application.OpenForms.OfType(Of frmChild).Single()
                check = w.ListContols.Last()
                Assert.False(check.ChildControl.Enabled)
                Assert.Equal("Vars(""状态"") = ""已付""", CType(w.SheetOf(check), CheckBoxProperty).Click.ToString)
                w.Close()
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub SheetValuesAreKeptWithTheDesignAndReachTheRunningControls()
        Dim path = WriteProject()
        Try
            Using form = MainWindowTests.OpenMainForm(path)
                MainWindowTests.RibbonButton(form, "新建窗口").PerformClick()
                Dim w = Application.OpenForms.OfType(Of frmChild).Single()
                ' These are the window sheet's values before any edit.
                Assert.Equal(DockAreaEnum.Document, w.MyFormProperty.DockArea)
                Assert.Equal(ImageLayout.Tile, w.MyFormProperty.BackgroundImageLayout)
                Assert.True(w.MyFormProperty.ShowCloseButton)
                Assert.Equal(1000, w.MyFormProperty.TimerInterval)
                Assert.True(EditInGrid(w, "BackColor", Color.Beige))
                Dim browser = CType(w.InsertControl(ControlTypeEnum.WebBrowser).ChildControl, CustomWebBrowser)
                Assert.True(EditInGrid(w, "Address", "about:blank"))
                Assert.Equal("about:blank", browser.Address)
                Dim painter = w.InsertControl(ControlTypeEnum.Painter).ChildControl
                Assert.True(EditInGrid(w, "ExtendSize", New Size(400, 300)))
                Assert.Equal(New Size(400, 300), CType(painter, ScrollableControl).AutoScrollMinSize)
                w.InsertControl(ControlTypeEnum.ComboBox)
                Assert.True(EditInGrid(w, "ReadOnly", BooleanEnum.TrueString))
                Assert.True(EditInGrid(w, "TopMost", True))
                w.InsertControl(ControlTypeEnum.Label)
                Assert.True(EditInGrid(w, "BorderStyle", BorderStyle.FixedSingle))
                ' ResetSelectedProperty acts on the row EditInGrid selected, so TextAlign goes
                ' back to TopLeft.
                Dim colorLabel = CType(w.InsertControl(ControlTypeEnum.ColorLabel).ChildControl, Label)
                Assert.True(EditInGrid(w, "TextAlign", ContentAlignment.MiddleCenter))
                w.PropertyGrid1.ResetSelectedProperty()
                Assert.Equal(ContentAlignment.TopLeft, colorLabel.TextAlign)
                w.InsertControl(ControlTypeEnum.TextBox)
                Assert.True(EditInGrid(w, "Value", "PD09"))
                w.InsertControl(ControlTypeEnum.TrackBar)
                Assert.True(EditInGrid(w, "Minimum", -5))
                Assert.True(EditInGrid(w, "MouseUp", New EventString("Vars(""x"") = 1")))
                w.InsertControl(ControlTypeEnum.RadioButton)
                Assert.True(EditInGrid(w, "ImageFile", "ok.png"))
                w.InsertControl(ControlTypeEnum.BarCode)
                Assert.True(EditInGrid(w, "BindingField", "产品"))
                ' Closing the design registers the running window under the design window's Text,
                ' which is used below to look it up in GlobalProperties.Forms.
                Dim name = w.Text
                w.Close()
                Dim run = GlobalProperties.Forms(name)
                Assert.Equal("about:blank", CType(run.Controls("WebBrowser1"), CustomWebBrowser).Address)
                Assert.Equal(New Size(400, 300), CType(run.Controls("Painter1"), ScrollableControl).AutoScrollMinSize)
                Assert.Equal(BooleanEnum.TrueString, CType(run.Controls("ComboBox1"), CustomComboBox).ReadOnly)
                ' TrimEnd is never edited in this test, so a running combo box is expected to have
                ' it set to true on its own.
                Assert.True(CType(run.Controls("ComboBox1"), CustomComboBox).TrimEnd)
                ' TopMost puts the combo box at child index 0 of the pane, which is the front of
                ' the z-order in Windows Forms.
                Assert.Equal(0, run.Pane.Controls.GetChildIndex(run.Controls("ComboBox1")))
                Assert.Equal(BorderStyle.FixedSingle, CType(run.Controls("Label1"), Label).BorderStyle)
                Assert.Equal(-5, CType(run.Controls("TrackBar1"), TrackBar).Minimum)
                Assert.Equal("PD09", run.Controls("TextBox1").Text)
                ' Colours are compared by ToArgb, because Color equality also compares whether a
                ' colour is named, and Color.Beige would not equal an equal unnamed colour.
                Assert.Equal(Color.Beige.ToArgb, run.Pane.BackColor.ToArgb)
                Assert.Equal(ImageLayout.Tile, run.Pane.BackgroundImageLayout)
                Assert.Contains("MouseUp", EventCode.FormEventNames(name, "TrackBar1"))
                ' The bound bar code is only checked after Show; by then it has taken 产品 from the
                ' first row.
                run.Show()
                Assert.Equal("PD01", CType(run.Controls("BarCode1"), CustomBarCode).Code)
                run.Close()
                MainWindowTests.RibbonButton(form, name).PerformClick()
                w = Application.OpenForms.OfType(Of frmChild).Single()
                Assert.Equal("ok.png", CType(w.SheetOf(w.ListContols.Single(Function(h) h.Name = "RadioButton1")), RadioButtonProperty).ImageFile)
                w.Close()
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub ADesignStillOpenIsWrittenWhenTheProjectIsSaved()
        Dim path = WriteProject()
        Try
            Using form = MainWindowTests.OpenMainForm(path)
                MainWindowTests.RibbonButton(form, "新建窗口").PerformClick()
                Dim w = Application.OpenForms.OfType(Of frmChild).Single()
                w.InsertControl(ControlTypeEnum.Label)
                ' The main window is closed while the design is still open. Reading the file back
                ' shows that the open design was written too, as the first row of
                ' DYNA_FormControls.
                form.Close()
                w.Close()
            End Using
            Dim ds As New System.Data.DataSet
            ds.ReadXml(path)
            Assert.Equal("Label1", ds.Tables("DYNA_FormControls").Rows(0)("Name"))
        Finally
            File.Delete(path)
        End Try
    End Sub

    ''' <summary>
    ''' Runs a window from the 设计 tab's 运行 group.
    ''' </summary>
    Friend Shared Function RunWindow(ByVal form As MainForm, ByVal name As String) As WinForm.Form
        ' Finds the 设计 tab, its 运行 group and the item whose text is the window's name, and clicks
        ' it. First throws if any of them is missing. The window that runs is then looked up by
        ' name in GlobalProperties.Forms.
        Dim tab = form.Ribbon.Ribbon.Tabs.Cast(Of C1.Win.C1Ribbon.RibbonTab).First(Function(t) t.Text = "设计")
        tab.Groups.Cast(Of C1.Win.C1Ribbon.RibbonGroup).First(Function(g) g.Text = "运行").Items.Cast(Of ToolStripItem).First(Function(i) i.Text = name).PerformClick()
        Return GlobalProperties.Forms(name)
    End Function

    ''' <summary>
    ''' Opens the design of a window from its ribbon button, sets its FormStyle in the sheet and closes the design.
    ''' </summary>
    Friend Shared Sub SetFormStyle(ByVal form As MainForm, ByVal name As String, ByVal style As FormStyleEnum)
        ' The window's ribbon button must open exactly one design. Single and the Assert fail the
        ' calling test if it does not, or if FormStyle is refused.
        MainWindowTests.RibbonButton(form, name).PerformClick()
        Dim w = Application.OpenForms.OfType(Of frmChild).Single()
        Assert.True(EditInGrid(w, "FormStyle", style))
        w.Close()
    End Sub

    <Fact>
    Public Sub ANameAnotherControlHasIsRefusedAndEachControlKeepsItsSheet()
        Dim path = WriteProject()
        Try
            Using form = MainWindowTests.OpenMainForm(path)
                MainWindowTests.RibbonButton(form, "新建窗口").PerformClick()
                Dim w = Application.OpenForms.OfType(Of frmChild).Single()
                w.InsertControl(ControlTypeEnum.Label)
                Dim button = w.InsertControl(ControlTypeEnum.Button)
                Dim message As String = Nothing
                Dim timer As New Timer With {.Interval = 50}
                AddHandler timer.Tick, Sub()
                                           ' Any form that is not the main window or the design is
                                           ' taken to be the box that refuses the duplicate name.
                                           ' Its text is kept for the assertion below, and it is
                                           ' closed so that the grid edit can return.
                                           Dim box = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) Not TypeOf f Is MainForm AndAlso Not TypeOf f Is frmChild)
                                           If box Is Nothing Then Return
                                           timer.Stop()
                                           message = MainWindowTests.MessageText(box)
                                           box.Close()
                                       End Sub
                timer.Start()
                ' The result is not checked. What matters is the message naming Label1 and the
                ' button keeping "Button1".
                EditInGrid(w, "Name", "Label1")
                timer.Dispose()
                Assert.Contains("Label1", message)
                Assert.Equal("Button1", button.Name)
                Assert.True(EditInGrid(w, "Name", "OK"))
                ' A button is inserted after the rename. After reopening, every holder's sheet
                ' must point back to that same holder through _Holder.
                w.InsertControl(ControlTypeEnum.Button)
                w.Close()
                MainWindowTests.RibbonButton(form, "窗口1").PerformClick()
                w = Application.OpenForms.OfType(Of frmChild).Single()
                Assert.All(w.ListContols, Sub(h) Assert.Same(h, w.SheetOf(h)._Holder))
                w.Close()
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub AControlOnAPageNotShownKeepsItsVisibilityOverReopenSaveRestartAndRun()
        Dim path = WriteProject()
        Try
            Using form = MainWindowTests.OpenMainForm(path)
                MainWindowTests.RibbonButton(form, "新建窗口").PerformClick()
                Dim w = Application.OpenForms.OfType(Of frmChild).Single()
                w.InsertControl(ControlTypeEnum.TabControl)
                w.btnAddPage.PerformClick()
                w.InsertControl(ControlTypeEnum.CheckBox)
                w.Close()
                MainWindowTests.RibbonButton(form, "窗口1").PerformClick()
                w = Application.OpenForms.OfType(Of frmChild).Single()
                ' Editing the reopened design and closing it stores the design a second time
                ' before the main window closes. The second Using then reads it from the file.
                Assert.True(EditInGrid(w, "Text", "订单窗口"))
                w.Close()
                form.Close()
            End Using
            Using form = MainWindowTests.OpenMainForm(path)
                MainWindowTests.RibbonButton(form, "窗口1").PerformClick()
                Dim w = Application.OpenForms.OfType(Of frmChild).Single()
                Dim check = w.ListContols.Single(Function(h) h.HolderType = ControlTypeEnum.CheckBox)
                ' The check box sits on the second page. Once that page is shown, in the reopened
                ' design and in the running window, the check box must be visible.
                CType(check.ParentHolder.ChildControl, TabControl).SelectedIndex = 1
                Assert.True(check.ChildControl.Visible)
                w.Close()
                Dim run = RunWindow(form, "窗口1")
                CType(run.Controls("TabControl1"), TabControl).SelectedIndex = 1
                Assert.True(run.Controls("CheckBox1").Visible)
                run.Close()
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub AfterADockedOrANormalWindowWithARecordGridIsClosedTheMainGridWorksAndTheWindowRunsAgain()
        Dim path = WriteProject()
        Try
            Using form = MainWindowTests.OpenMainForm(path)
                MainWindowTests.RibbonButton(form, "新建窗口").PerformClick()
                Dim w = Application.OpenForms.OfType(Of frmChild).Single()
                w.InsertControl(ControlTypeEnum.RecordGrid)
                w.SelectOnly(Nothing)
                Assert.True(EditInGrid(w, "FormStyle", FormStyleEnum.停靠))
                Assert.True(EditInGrid(w, "DockArea", DockAreaEnum.Right))
                w.Close()
                ' The window runs three times. The first two times it is docked and closed with
                ' its pane's CloseButton, which Find looks for in all descendants. After the
                ' second time its style is set to 并列, so the third run is closed with run.Close.
                For i = 1 To 3
                    Dim run = RunWindow(form, "窗口1")
                    Dim records = CType(run.Controls("RecordGrid1"), CustomRecordGrid)
                    Assert.Equal("PD01", records.Grid.Rows(0).Cells("产品").Value)
                    If i = 3 Then
                        run.Close()
                    Else
                        CType(run.Pane.Parent.Controls.Find("CloseButton", True).Single(), Button).PerformClick()
                    End If
                    ' After each close, the main grid's current cell is moved to the new-row line
                    ' and then to row 1. The check is that the main grid still takes these moves.
                    form.Grid.CurrentCell = form.Grid.Rows(form.Grid.NewRowIndex).Cells(0)
                    form.Grid.CurrentCell = form.Grid.Rows(1).Cells(0)
                    Assert.Equal(1, form.Grid.CurrentCell.RowIndex)
                    If i = 2 Then SetFormStyle(form, "窗口1", FormStyleEnum.并列)
                Next
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub ABoundBarCodeOnlyShowsItsColumn()
        Dim path = WriteProject()
        Try
            Using form = MainWindowTests.OpenMainForm(path)
                MainWindowTests.RibbonButton(form, "新建窗口").PerformClick()
                Dim w = Application.OpenForms.OfType(Of frmChild).Single()
                w.InsertControl(ControlTypeEnum.BarCode)
                Assert.True(EditInGrid(w, "BindingField", "产品"))
                Assert.True(EditInGrid(w, "Text", "QR"))
                w.Close()
                Dim run = RunWindow(form, "窗口1")
                Dim code = CType(run.Controls("BarCode1"), CustomBarCode)
                Assert.Equal("PD01", code.Code)
                ' Raising Validated on the bound bar code must not change 产品 in the table: the
                ' first row still holds "PD01" after the window closes.
                Raise(code, "OnValidated", EventArgs.Empty)
                run.Close()
                Assert.Equal("PD01", GlobalProperties.Tables("订单").BaseTable.Rows(0)("产品"))
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub

    ''' <summary>
    ''' Clicks a point of the design window as Mono's mouse does: the button goes down and up on the innermost shown control there.
    ''' </summary>
    Private Shared Sub ClickAt(ByVal w As frmChild, ByVal p As Point)
        ' Walks down from the design window to the innermost visible control under the point. At
        ' each level the screen point is converted into that control's client coordinates.
        Dim screen = w.PointToScreen(p)
        Dim c As Control = w
        Do
            Dim inner = c.GetChildAtPoint(c.PointToClient(screen), GetChildAtPointSkip.Invisible)
            If inner Is Nothing Then Exit Do
            c = inner
        Loop
        Dim at = c.PointToClient(screen)
        ' WndProc is called directly so the control handles the messages just as it would real
        ' mouse input. Reading c.Handle creates the window handle if it does not exist yet.
        Dim wndProc = GetType(Control).GetMethod("WndProc", BindingFlags.Instance Or BindingFlags.NonPublic)
        ' &H201 and &H202 are the Win32 left-button down and up messages. The down carries 1, the
        ' left-button flag, in wParam, and the up carries 0.
        For Each msg In {&H201, &H202}
            ' lParam packs Y into the high 16 bits and X into the low ones, since the shift is
            ' applied before Or: the point (5,7) gives 7<<16 Or 5 = 458757.
            wndProc.Invoke(c, {Message.Create(c.Handle, msg, New IntPtr(If(msg = &H201, 1, 0)), New IntPtr(at.Y << 16 Or at.X))})
        Next
    End Sub

    <Fact>
    Public Sub ControlsFilledByInnerControlsAreChosenAgainByAClick()
        Dim path = WriteProject()
        Try
            Using form = MainWindowTests.OpenMainForm(path)
                MainWindowTests.RibbonButton(form, "新建窗口").PerformClick()
                Dim w = Application.OpenForms.OfType(Of frmChild).Single()
                ' These kinds fill their holder with inner controls, so a click on the holder's
                ' centre reaches an inner control rather than the holder.
                For Each kind In {"RecordGrid", "Table", "Chart", "WebBrowser", "SplitContainer", "PictureViewer", "FileManager", "Calendar", "TreeView"}
                    Pick(w.mnuInsertControl, kind)
                    Dim h = w.ListContols.Last()
                    ' A click just below the tool strip, at its left edge, hits the window itself
                    ' and puts the window's sheet back in the grid. The click on the holder's
                    ' centre that follows must select that holder, and the kind names the failing
                    ' one.
                    ClickAt(w, New Point(4, w.ToolStrip1.Bottom + 4))
                    Assert.Same(w.MyFormProperty, w.PropertyGrid1.SelectedObject)
                    ClickAt(w, h.Location + New Size(h.Width \ 2, h.Height \ 2))
                    Assert.True(w.SheetOf(h) Is w.PropertyGrid1.SelectedObject, kind)
                    ' Each holder is deleted before the next kind is inserted.
                    w.btnDelete.PerformClick()
                    Assert.DoesNotContain(h, w.ListContols)
                Next
                w.Close()
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub AWindowSetToOpenAutomaticallyRunsWhenItsProjectIsOpened()
        Dim path = WriteProject()
        Try
            Using form = MainWindowTests.OpenMainForm(path)
                MainWindowTests.RibbonButton(form, "新建窗口").PerformClick()
                Dim w = Application.OpenForms.OfType(Of frmChild).Single()
                ' With AutoOpen set, opening the project again must run 窗口1 without any click, and
                ' the main grid must still show the first row.
                Assert.True(EditInGrid(w, "AutoOpen", True))
                w.Close()
                form.Close()
            End Using
            Using form = MainWindowTests.OpenMainForm(path)
                Dim run = GlobalProperties.Forms("窗口1")
                Assert.True(run.Opened)
                Assert.Equal("PD01", form.Grid.Rows(0).Cells("产品").Value)
                run.Close()
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub ATableControlShowsOnlyItsListedColumnsAndTakesNoEditWhereEditingIsNotAllowed()
        Dim path = WriteProject()
        Try
            Using form = MainWindowTests.OpenMainForm(path)
                MainWindowTests.RibbonButton(form, "新建窗口").PerformClick()
                Dim w = Application.OpenForms.OfType(Of frmChild).Single()
                w.InsertControl(ControlTypeEnum.Table)
                Assert.True(EditInGrid(w, "RelationTable", "订单"))
                Assert.True(EditInGrid(w, "AllowEdit", False))
                ' ColumnList pairs each column name with a width. The visible columns come back
                ' with their listed widths but in the table's column order, 产品 before 数量, not in
                ' the list's order.
                Assert.True(EditInGrid(w, "ColumnList", "数量|90|产品|120"))
                w.Close()
                Dim run = RunWindow(form, "窗口1")
                Dim grid = CType(run.Controls("Table1"), CustomTable).Grid
                Assert.Equal({"产品 120", "数量 90"}, grid.Columns.Cast(Of DataGridViewColumn).Where(Function(c) c.Visible).Select(Function(c) c.DataPropertyName & " " & c.Width).ToArray())
                grid.CurrentCell = grid.Rows(0).Cells("产品")
                ' If the grid lets an edit begin at all, the typed value still must not reach the
                ' base table, because AllowEdit is False.
                If grid.BeginEdit(True) Then
                    grid.EditingControl.Text = "PD09"
                    grid.EndEdit()
                End If
                Assert.Equal("PD01", GlobalProperties.DataTables("订单").BaseTable.Rows(0)("产品"))
                Assert.False(grid.AllowUserToAddRows)
                run.Close()
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub APictureViewerStandsWhereItsSheetsLeftAndTopPutItInTheDesignerAndTheRunWindow()
        Dim path = WriteProject()
        Try
            Using form = MainWindowTests.OpenMainForm(path)
                MainWindowTests.RibbonButton(form, "新建窗口").PerformClick()
                Dim w = Application.OpenForms.OfType(Of frmChild).Single()
                Dim viewer = w.InsertControl(ControlTypeEnum.PictureViewer)
                ' Left and Top set in the sheet move the PictureViewer's holder in the designer.
                ' The running window must place the viewer at the same point.
                Assert.True(EditInGrid(w, "Left", 200))
                Assert.True(EditInGrid(w, "Top", 150))
                Assert.Equal(New Point(200, 150), viewer.Location)
                w.Close()
                Assert.Equal(New Point(200, 150), RunWindow(form, "窗口1").Controls("PictureViewer1").Location)
                GlobalProperties.Forms("窗口1").Close()
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub ADockedWindowsAreaIsAsWideOrAsHighAsTheLargestPaneDockedInIt()
        Dim path = WriteProject()
        Try
            Using form = MainWindowTests.OpenMainForm(path)
                ' Both windows dock on the right. Only 窗口1 gets a 420-pixel-wide button, so its
                ' pane is the wider one.
                For Each name In {"窗口1", "窗口2"}
                    MainWindowTests.RibbonButton(form, "新建窗口").PerformClick()
                    Dim w = Application.OpenForms.OfType(Of frmChild).Single()
                    w.InsertControl(ControlTypeEnum.Button)
                    If name = "窗口1" Then Assert.True(EditInGrid(w, "Width", 420))
                    w.SelectOnly(Nothing)
                    Assert.True(EditInGrid(w, "FormStyle", FormStyleEnum.停靠))
                    Assert.True(EditInGrid(w, "DockArea", DockAreaEnum.Right))
                    w.Close()
                Next
                ' own is the right area's width after 窗口2 has run and closed. The area returns to
                ' it once 窗口1's pane is gone, while 窗口1 is open the area matches its pane, and it
                ' stays that wide while 窗口2 is also open.
                RunWindow(form, "窗口2").Close()
                Dim area = CType(form.tabControl1.TabPages(0), C1MainTablePage).RightDockArea
                Dim own = area.Width
                Dim wide = RunWindow(form, "窗口1")
                Assert.True(wide.Pane.Width >= 420)
                Assert.Equal(wide.Pane.Width, area.Width)
                Dim narrow = RunWindow(form, "窗口2")
                Assert.Equal(wide.Pane.Width, area.Width)
                narrow.Close()
                wide.Close()
                narrow = RunWindow(form, "窗口2")
                Assert.Equal(own, area.Width)
                RunWindow(form, "窗口1").Close()
                Assert.Equal(own, area.Width)
                narrow.Close()
                MainWindowTests.RibbonButton(form, "窗口1").PerformClick()
                Dim design = Application.OpenForms.OfType(Of frmChild).Single()
                ' Moved to the bottom area, the docked window must set that area's height to the
                ' height of its pane's parent.
                Assert.True(EditInGrid(design, "DockArea", DockAreaEnum.Bottom))
                design.Close()
                Dim high = RunWindow(form, "窗口1")
                Assert.Equal(high.Pane.Parent.Height, CType(form.tabControl1.TabPages(0), C1MainTablePage).BottomDockArea.Height)
                high.Close()
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub ACursorSetInTheSheetIsTheControlsCursorInTheDesignerAndTheRunWindowAndIsKeptOverAReopening()
        Dim path = WriteProject()
        Try
            Using form = MainWindowTests.OpenMainForm(path)
                MainWindowTests.RibbonButton(form, "新建窗口").PerformClick()
                Dim w = Application.OpenForms.OfType(Of frmChild).Single()
                Dim button = w.InsertControl(ControlTypeEnum.Button)
                Assert.True(EditInGrid(w, "Cursor", Cursors.Hand))
                ' Cursors.Hand is a shared instance, so Same shows that the sheet's cursor object
                ' itself is handed to the control.
                Assert.Same(Cursors.Hand, button.ChildControl.Cursor)
                w.Close()
                form.Close()
            End Using
            Using form = MainWindowTests.OpenMainForm(path)
                Assert.Same(Cursors.Hand, RunWindow(form, "窗口1").Controls("Button1").Cursor)
                GlobalProperties.Forms("窗口1").Close()
                MainWindowTests.RibbonButton(form, "窗口1").PerformClick()
                Dim w = Application.OpenForms.OfType(Of frmChild).Single()
                ' After the restart, the cursor is read from the sheet that ListConrolProperty
                ' holds for Button1, cast to ControlPropertyBase.
                Assert.Same(Cursors.Hand, CType(w.ListConrolProperty("Button1"), ControlPropertyBase).Cursor)
                w.Close()
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub

End Class
