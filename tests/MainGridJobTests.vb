Imports System.IO
Imports System.Net
Imports Evvivia

''' <summary>
''' The GlobalProperties collection makes xUnit run these tests one at a time, together with the
''' other classes that join it. The tests here read or change shared GlobalProperties state, such as
''' DataTables and Vars, and each one opens a MainForm in this process.
''' </summary>
<Collection("GlobalProperties")>
Public Class MainGridJobTests

    ''' <summary>
    ''' Opens a project whose 在线升级路径 is url (通过互联网升级 on by default), published on published; returns the text of
    ''' the message box shown within wait seconds, or Nothing.
    ''' </summary>
    Private Shared Function OpenWithUpdatePath(ByVal url As String, ByVal published As String, ByVal wait As Integer) As String
        ' The project holds only what an update check needs: one table 订单 with a single text
        ' column, and a DYNA_ProjectSettings table of name and value pairs whose UpdatePath row
        ' carries url.
        Dim ds As New System.Data.DataSet("Project")
        ds.Tables.Add("订单").Columns.Add("产品", GetType(String))
        Dim settings = ds.Tables.Add("DYNA_ProjectSettings")
        settings.Columns.Add("Name", GetType(String))
        settings.Columns.Add("Value", GetType(String))
        settings.Rows.Add("UpdatePath", url)
        ' The test below passes one publish time earlier and one later than the Last-Modified its
        ' server sends, so this value is what decides whether a box appears.
        ds.ExtendedProperties("PublishDate") = published
        ' A fresh Guid in "N" form (32 hex digits, no dashes) gives each call its own file in the
        ' temp folder, so two openings in one test never share a project file.
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".xml")
        ' WriteSchema stores the tables and column types next to the rows, so the project read
        ' back has the same layout rather than columns guessed from the data.
        ds.WriteXml(path, System.Data.XmlWriteMode.WriteSchema)
        ' Nothing doubles as the result for "no box", so it stays Nothing unless the timer's
        ' handler actually found and read a box.
        Dim message As String = Nothing
        Try
            ' A Windows Forms timer ticks on this UI thread, so its handler runs only while
            ' messages are pumped. That happens in the wait loop below, or in the message loop of
            ' a modal box shown while OpenMainForm is still running. Polling every 100 ms catches
            ' a box in either case.
            Using closer As New Timer With {.Interval = 100}
                AddHandler closer.Tick, Sub()
                                            ' Any open form that is not a MainForm counts as the
                                            ' box. With none open, the tick returns at once and
                                            ' the timer polls again.
                                            Dim box = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) Not TypeOf f Is MainForm)
                                            If box Is Nothing Then Return
                                            message = MainWindowTests.MessageText(box)
                                            ' Closing the box right after reading it lets whatever
                                            ' showed it go on. It also removes the box from the
                                            ' open forms, so a later tick cannot read it a second
                                            ' time.
                                            box.Close()
                                        End Sub
                ' The timer starts before the form opens, so a box shown during OpenMainForm
                ' itself is caught too, not only one shown afterwards.
                closer.Start()
                Using form = MainWindowTests.OpenMainForm(path)
                    ' The deadline bounds the wait: the loop ends as soon as message is set or
                    ' wait seconds pass. A call with wait 1 and no box returns Nothing after about
                    ' one second, plus at most one 20 ms step.
                    Dim until = Date.Now.AddSeconds(wait)
                    Do While message Is Nothing AndAlso Date.Now < until
                        ' DoEvents pumps pending messages. This is what lets the timer tick, and
                        ' lets any work the form hands back to the UI thread finish while this
                        ' loop waits.
                        Application.DoEvents()
                        Threading.Thread.Sleep(20)
                    Loop
                End Using
            End Using
        Finally
            ' The file is removed in Finally, so a failed assertion or a throw while opening still
            ' leaves nothing behind in the temp folder.
            File.Delete(path)
        End Try
        Return message
    End Function

    <Fact>
    Public Sub OpeningAProjectChecksItsUpdatePathAndReportsOnlyANewerFile()
        ' Binding a TcpListener to port 0 lets the system pick a free port, which LocalEndpoint
        ' reports back. The listener exists only to learn that number and is stopped again before
        ' the HTTP server uses the port.
        Dim probe As New Sockets.TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        Dim url = "http://127.0.0.1:" & CType(probe.LocalEndpoint, IPEndPoint).Port & "/update.zip"
        probe.Stop()
        Using listener As New HttpListener()
            listener.Prefixes.Add(url.Replace("update.zip", ""))
            listener.Start()
            ' The task answers exactly two requests, one for each opening below. GetContext blocks
            ' until a request arrives, so if an opening never asks for the file, the task never
            ' completes.
            Dim served = Threading.Tasks.Task.Run(Sub()
                                                      For i = 1 To 2
                                                          Dim ctx = listener.GetContext()
                                                          ' Each answer has an empty body and only a
                                                          ' Last-Modified header. It is a fixed UTC time
                                                          ' written in the HTTP date form that "R" produces,
                                                          ' lying between the two publish times the openings
                                                          ' use.
                                                          ctx.Response.Headers.Add("Last-Modified", New Date(2026, 6, 1, 0, 0, 0, DateTimeKind.Utc).ToString("R"))
                                                          ctx.Response.Close()
                                                      Next
                                                  End Sub)
            ' This project was published before the served Last-Modified, so its box must name the
            ' url after 发现新版本：. Ten seconds leave room for the request and its answer.
            Dim newer = OpenWithUpdatePath(url, "2026-01-01T00:00:00", 10)
            Assert.True(newer IsNot Nothing AndAlso newer.Contains("发现新版本：" & url), "no 发现新版本 message box within 10 s")
            ' This project was published after the served time, so no box may appear. A short wait
            ' keeps the test quick, since Nothing is the expected result here.
            Assert.Null(OpenWithUpdatePath(url, "2026-12-01T00:00:00", 1))
            ' Wait returns True only if the task served both requests within five seconds. That
            ' shows the second opening still asked for the file, even though it reported nothing.
            Assert.True(served.Wait(5000), "the update file was not asked for on each opening")
        End Using
    End Sub

    ''' <summary>
    ''' Writes a project whose table Orders holds four rows (none: empty), with a second table Customers (customers).
    ''' </summary>
    Friend Shared Function WriteOrders(Optional ByVal none As Boolean = False, Optional ByVal customers As Boolean = False) As String
        ' The typed columns matter. Qty as Integer is what makes a typed x unfit and refused in
        ' later tests, and Price as Double is what Saved reports and what the Price sorts order
        ' by.
        Dim ds As New System.Data.DataSet("Project")
        Dim orders = ds.Tables.Add("Orders")
        orders.Columns.Add("Product", GetType(String))
        orders.Columns.Add("Customer", GetType(String))
        orders.Columns.Add("Qty", GetType(Integer))
        orders.Columns.Add("Price", GetType(Double))
        ' The tests rely on this row order by index: 0 is Widget/Ann with Qty 3 and Price 2.5, 1
        ' is Gadget/Bob with 7 and 10, 2 is Widget/Cid with 1 and 2.5, and 3 is Sprocket/Ann with
        ' 12 and 0.75.
        orders.Rows.Add("Widget", "Ann", 3, 2.5)
        orders.Rows.Add("Gadget", "Bob", 7, 10)
        orders.Rows.Add("Widget", "Cid", 1, 2.5)
        orders.Rows.Add("Sprocket", "Ann", 12, 0.75)
        ' Clearing after adding keeps the same columns and types with no rows, so the empty
        ' project differs from the full one only in its data.
        If none Then orders.Rows.Clear()
        ' The one test that presses tab page 1 and then page 0 is the only caller that asks for
        ' this second table.
        If customers Then ds.Tables.Add("Customers").Columns.Add("Name", GetType(String))
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".xml")
        ds.WriteXml(path, System.Data.XmlWriteMode.WriteSchema)
        Return path
    End Function

    ''' <summary>
    ''' Types text into the cell's editor, then presses key there as the keyboard does (Keys.None: no key; text Nothing: only the key,
    ''' in the current cell as it is).
    ''' </summary>
    Friend Shared Sub TypeInto(ByVal grid As DataGridView, ByVal row As Integer, ByVal col As String, ByVal text As String, ByVal key As Keys)
        ' With text Nothing, no cell is chosen and no edit is begun, so the key goes to whatever
        ' cell or editor is current. The row and col arguments are then ignored.
        If text IsNot Nothing Then
            grid.CurrentCell = grid.Rows(row).Cells(col)
            ' BeginEdit(True) opens the editor with its whole text selected. Setting the editor's
            ' Text then replaces that text in one step rather than key by key.
            grid.BeginEdit(True)
            grid.EditingControl.Text = text
        End If
        ' Keys.None leaves the editor open holding the text. A test can then leave the cell
        ' another way, most often with a click through ClickCell.
        If key = Keys.None Then Return
        ' When an editor is open the key goes to it, otherwise to the grid. PreProcessMessage is
        ' where Enter, Tab or Escape is handled as a dialog key before the control sees it, as
        ' with a real key press.
        Dim target As Control = If(grid.EditingControl, grid)
        ' &H100 is the key-down message, carrying the key code in WParam. The assertion fails the
        ' test when the control does not handle the key, so an ignored key is reported rather than
        ' passing silently.
        Assert.True(target.PreProcessMessage(Message.Create(target.Handle, &H100, New IntPtr(CInt(key)), IntPtr.Zero)))
    End Sub

    ''' <summary>
    ''' Clicks the left mouse button over the cell (row -1: the column's header; a row past the last: the empty area below the rows;
    ''' col Nothing: the row's header) as the mouse does, which first gives the grid the focus.
    ''' </summary>
    Friend Shared Sub ClickCell(ByVal grid As DataGridView, ByVal row As Integer, ByVal col As String)
        ' The row is clamped to the last row before a rectangle is asked for, because a row past
        ' the end has none. A column index of -1 gives the row header, and a row index of -1 gives
        ' the column header.
        Dim r = grid.GetCellDisplayRectangle(If(col Is Nothing, -1, grid.Columns(col).Index), Math.Min(row, grid.RowCount - 1), False)
        ' The rectangle then moves down one row height for each row past the end. With five rows
        ' (last index 4), row 6 takes row 4's rectangle and moves it down two heights into the
        ' empty area below. For rows inside the grid, and for -1, the offset is zero.
        r.Offset(0, (row - Math.Min(row, grid.RowCount - 1)) * r.Height)
        Press(grid, r)
    End Sub

    ''' <summary>
    ''' Presses and releases the left mouse button 5 pixels into the rectangle, through the control's window messages.
    ''' </summary>
    Private Shared Sub Press(ByVal c As Control, ByVal r As Drawing.Rectangle)
        ' WndProc is protected, so it is reached through reflection. Invoking it through
        ' MethodInfo still runs the control's own override, so the grid does its real mouse
        ' handling, including taking the focus and hit-testing the point.
        Dim wndProc = GetType(Control).GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        For Each msg In {&H201, &H202}
            ' LParam packs the point into one value, with y in the high 16 bits and x in the low
            ' 16. For a rectangle at (40, 22) the point is (45, 27), giving 27 << 16 Or 45. WParam
            ' is 1 only on the first message, the press.
            wndProc.Invoke(c, {Message.Create(c.Handle, msg, New IntPtr(If(msg = &H201, 1, 0)), New IntPtr((r.Y + 5) << 16 Or (r.X + 5)))})
        Next
    End Sub

    ''' <summary>
    ''' Types product Tab Uma Tab into the new row and x, which does not fit the column, into its Qty cell, left in the editor.
    ''' </summary>
    Private Shared Sub TypeRowWithQtyX(ByVal grid As DataGridView, ByVal product As String)
        ' Each step passes the row that the previous Tab left current, so all three values land in
        ' the same new row. The last step passes Keys.None, so x stays uncommitted in the Qty
        ' editor.
        TypeInto(grid, grid.NewRowIndex, "Product", product, Keys.Tab)
        TypeInto(grid, grid.CurrentCellAddress.Y, "Customer", "Uma", Keys.Tab)
        TypeInto(grid, grid.CurrentCellAddress.Y, "Qty", "x", Keys.None)
    End Sub

    ''' <summary>
    ''' The file is read back with the schema it was written with, so each row becomes
    ''' Product/Customer/Price. An unset value is DBNull, whose ToString is empty: a row without a
    ''' Price reads as Tar/Uma/, and one with only a Product reads as Pen//.
    ''' </summary>
    Private Shared Function Saved(ByVal path As String) As String()
        Dim ds As New System.Data.DataSet()
        ds.ReadXml(path)
        Return ds.Tables("Orders").Rows.Cast(Of System.Data.DataRow).Select(Function(r) r("Product").ToString() & "/" & r("Customer").ToString() & "/" & r("Price").ToString()).ToArray()
    End Function

    Private Shared Sub Save(ByVal form As MainForm)
        ' Single fails the test if the application menu has no item captioned 保存, or more than
        ' one.
        form.Ribbon.Ribbon.ApplicationMenu.Items.Cast(Of ToolStripItem).Single(Function(i) i.Text = "保存").PerformClick()
    End Sub

    ''' <summary>
    ''' Filters the grid to the rows whose Customer is Ann (数据 > 等于 on Widget's Customer cell).
    ''' </summary>
    Private Shared Sub FilterAnn(ByVal form As MainForm)
        ' Rows(0) is Widget/Ann only while the grid is neither sorted nor filtered. In the test
        ' that sorts first, row 0 is Gadget, whose Customer has just been set to Ann, so the value
        ' taken is still Ann.
        form.Grid.CurrentCell = form.Grid.Rows(0).Cells("Customer")
        ' The Using scope keeps the callback in place around the ribbon click, so when 等于 shows
        ' its frmFilterString, the callback presses that dialog's Button1.
        Using DataCommandJobTests.OnDialog(Of frmFilterString)(Sub(f) f.Button1.PerformClick())
            MainWindowTests.RibbonButton(form, "等于").PerformClick()
        End Using
    End Sub

    ''' <summary>
    ''' Clears the filter through 表达式筛选 > 清除.
    ''' </summary>
    Private Shared Sub ClearFilter(ByVal form As MainForm)
        ' Button23 is pressed before Button1, and both happen within the single 表达式筛选 click, so
        ' the filter is already cleared when this method returns.
        Using DataCommandJobTests.OnDialog(Of frmFilterExpression)(Sub(f)
                                                                      f.Button23.PerformClick()
                                                                      f.Button1.PerformClick()
                                                                  End Sub)
            MainWindowTests.RibbonButton(form, "表达式筛选").PerformClick()
        End Using
    End Sub

    ''' <summary>
    ''' Designs 窗口1 with 设计 > 新建窗口: boxes for Qty and Customer and a record grid, docked.
    ''' </summary>
    Private Shared Sub DesignBoxesAndRecordGrid(ByVal form As MainForm)
        ' The columns handed to InsertColumn come from the loaded Orders table itself, so the
        ' boxes are made for that table's Qty and Customer.
        Dim orders = GlobalProperties.DataTables("Orders").BaseTable
        MainWindowTests.RibbonButton(form, "新建窗口").PerformClick()
        ' Single expects exactly one frmChild after 新建窗口, so a design window left open by an
        ' earlier step fails here.
        Dim w = Application.OpenForms.OfType(Of frmChild).Single()
        w.InsertColumn(orders.Columns("Qty"), ControlTypeEnum.TextBox, False, False, False)
        ' Clearing the selection after each insert means nothing is selected when the next control
        ' goes in, or when FormStyle is edited at the end.
        w.SelectOnly(Nothing)
        w.InsertColumn(orders.Columns("Customer"), ControlTypeEnum.TextBox, False, False, False)
        w.SelectOnly(Nothing)
        w.InsertControl(ControlTypeEnum.RecordGrid)
        w.SelectOnly(Nothing)
        ' The window starts docked (停靠). Tests that run it in both styles switch to 并列 with
        ' SetFormStyle after their first pass.
        Assert.True(DesignWindowTests.EditInGrid(w, "FormStyle", FormStyleEnum.停靠))
        w.Close()
    End Sub

    <Fact>
    Public Sub ARowEditedOutOfTheFilterLeavesTheGridByReturnTabOrAClickAndKeepsItsValue()
        ' The same steps run once for each way of leaving the cell: Return, Tab, and Keys.None
        ' followed by a click elsewhere.
        For Each leave In {Keys.Enter, Keys.Tab, Keys.None}
            Dim path = WriteOrders()
            Try
                Using form = MainWindowTests.OpenMainForm(path)
                    Dim grid = form.Grid
                    FilterAnn(form)
                    ' Under the Ann filter the grid shows Widget/Ann at row 0 and Sprocket/Ann at
                    ' row 1. Changing row 0's Customer to Zoe takes that row out of the filter
                    ' once the edit is left.
                    TypeInto(grid, 0, "Customer", "Zoe", leave)
                    ' The click aims at Sprocket's Qty in row 1, and Return moves down to Sprocket
                    ' instead. Once Widget/Zoe leaves the view, Sprocket moves up to row 0, which
                    ' is why the current row and the only selected row must be 0.
                    If leave <> Keys.Enter Then ClickCell(grid, 1, "Qty")
                    Assert.Equal({"Sprocket Ann"}, ExtendTableJobTests.Shown(grid, "Product", "Customer"))
                    Assert.Equal(0, grid.CurrentCellAddress.Y)
                    Assert.Equal({0}, grid.SelectedCells.Cast(Of DataGridViewCell).Select(Function(c) c.RowIndex))
                    ' Saved does not report Qty, so the final file check shows this edit left the
                    ' other saved fields untouched.
                    ClickCell(grid, 0, "Qty")
                    TypeInto(grid, 0, "Qty", "13", Keys.Enter)
                    ClearFilter(form)
                    Save(form)
                End Using
                ' Widget/Zoe keeps its own place in the file, because saved rows follow table
                ' order, not the order the grid showed.
                Assert.Equal({"Widget/Zoe/2.5", "Gadget/Bob/10", "Widget/Cid/2.5", "Sprocket/Ann/0.75"}, Saved(path))
            Finally
                File.Delete(path)
            End Try
        Next
    End Sub

    <Fact>
    Public Sub TheLastOrOnlyRowShownEditedOutOfTheFilterLeavesTheGridByReturnTabPastItsLastCellOrAClickOnTheNewRow()
        For Each leave In {Keys.Enter, Keys.Tab, Keys.None}
            Dim path = WriteOrders()
            Try
                Using form = MainWindowTests.OpenMainForm(path)
                    Dim grid = form.Grid
                    FilterAnn(form)
                    ' Row 1 is edited first, so each time the edited row is the last one shown:
                    ' first Sprocket, the last of two, then Widget, the only one left.
                    For Each row In {1, 0}
                        TypeInto(grid, row, "Customer", "Zoe", leave)
                        ' Tab leaves by tabbing on through Qty and Price, the last column, so the
                        ' third Tab goes past the last cell. Keys.None leaves with a click on the
                        ' new row's Qty, and Return leaves directly.
                        If leave = Keys.Tab Then
                            TypeInto(grid, row, "Qty", "5", Keys.Tab)
                            TypeInto(grid, row, "Price", "1", Keys.Tab)
                        ElseIf leave = Keys.None Then
                            ClickCell(grid, grid.NewRowIndex, "Qty")
                        End If
                        ' Once the edited row is out of view, the new row takes its index and is
                        ' current: index 1 after Sprocket leaves, and index 0 after Widget leaves
                        ' too.
                        Assert.Equal(row, grid.NewRowIndex)
                        Assert.Equal(row, grid.CurrentCellAddress.Y)
                    Next
                    ClearFilter(form)
                    Save(form)
                End Using
                ' The Price is cut off because only the Tab runs set it (to 1). Widget/Zoe/1
                ' becomes Widget/Zoe and so matches the Widget/Zoe/2.5 of the other runs.
                Assert.Equal({"Widget/Zoe", "Gadget/Bob", "Widget/Cid", "Sprocket/Zoe"}, Saved(path).Select(Function(r) r.Substring(0, r.LastIndexOf("/"c))))
            Finally
                File.Delete(path)
            End Try
        Next
    End Sub

    <Fact>
    Public Sub ANewRowTypedWithTabPastItsLastCellIsKeptOnceAndTheNextNewRowIsCurrent()
        ' The empty string means neither filter nor sort; 等于 filters to Ann and 升序 sorts ascending
        ' on Price. In every case the new row must be kept exactly once.
        For Each button In {"", "等于", "升序"}
            Dim path = WriteOrders()
            Try
                Using form = MainWindowTests.OpenMainForm(path)
                    Dim grid = form.Grid
                    If button = "等于" Then FilterAnn(form)
                    If button = "升序" Then
                        grid.CurrentCell = grid.Rows(0).Cells("Price")
                        MainWindowTests.RibbonButton(form, button).PerformClick()
                    End If
                    ' Starting in the new row's Product, each Tab moves one column right. The four
                    ' values fill Product, Customer, Qty and Price, and the last Tab goes past the
                    ' last cell.
                    grid.CurrentCell = grid.Rows(grid.NewRowIndex).Cells("Product")
                    For Each value In {"Bolt", "Dan", "4", "1.25"}
                        ' The row and column are read from the current cell each time, following
                        ' wherever the previous Tab went, even when a sort or filter moves rows.
                        TypeInto(grid, grid.CurrentCell.RowIndex, grid.CurrentCell.OwningColumn.Name, value, Keys.Tab)
                    Next
                    ' Column 0 at the new row index means the finished row was committed and the
                    ' next blank row became current, rather than the row just typed.
                    Assert.Equal(New Drawing.Point(0, grid.NewRowIndex), grid.CurrentCellAddress)
                    Save(form)
                End Using
                ' Bolt/Dan is appended once after the four rows in all three runs, including under
                ' the Ann filter where Dan does not match.
                Assert.Equal({"Widget/Ann/2.5", "Gadget/Bob/10", "Widget/Cid/2.5", "Sprocket/Ann/0.75", "Bolt/Dan/1.25"}, Saved(path))
            Finally
                File.Delete(path)
            End Try
        Next
    End Sub

    <Fact>
    Public Sub ANewRowUnderASortLeftByAClickWithAnEmptyEditorOpenShowsTheTablesRows()
        Dim path = WriteOrders()
        Try
            Using form = MainWindowTests.OpenMainForm(path)
                Dim grid = form.Grid
                ' With the current cell in Price, 升序 gives Sprocket 0.75, Widget/Ann 2.5,
                ' Widget/Cid 2.5 and Gadget 10.
                grid.CurrentCell = grid.Rows(0).Cells("Price")
                MainWindowTests.RibbonButton(form, "升序").PerformClick()
                TypeInto(grid, grid.NewRowIndex, "Product", "Washer", Keys.Tab)
                TypeInto(grid, grid.CurrentCell.RowIndex, "Customer", "Dan", Keys.Tab)
                TypeInto(grid, grid.CurrentCell.RowIndex, "Qty", "5", Keys.Tab)
                ' An empty editor is left open on Price, so the new row holds Washer/Dan/5 with no
                ' Price when the click below leaves it.
                TypeInto(grid, grid.CurrentCell.RowIndex, "Price", "", Keys.None)
                ' Before the commit, row 2 is Widget/Cid. Committing Washer with an empty Price
                ' puts it first and pushes Cid to row 3, and the assertions check that the click
                ' still ends on Cid.
                ClickCell(grid, 2, "Customer")
                Assert.Equal({"Washer Dan", "Sprocket Ann", "Widget Ann", "Widget Cid", "Gadget Bob"}, ExtendTableJobTests.Shown(grid, "Product", "Customer"))
                Assert.Equal("Cid", grid.CurrentCell.Value)
                Assert.Equal({grid.CurrentCellAddress.Y}, grid.SelectedCells.Cast(Of DataGridViewCell).Select(Function(c) c.RowIndex))
                ' Price 7 moves Cid's row between Widget/Ann and Gadget. Washer's empty Price
                ' shows as nothing between two spaces in "Washer  5".
                TypeInto(grid, grid.CurrentCellAddress.Y, "Price", "7", Keys.Enter)
                Assert.Equal({"Washer  5", "Sprocket 0.75 12", "Widget 2.5 3", "Widget 7 1", "Gadget 10 7"}, ExtendTableJobTests.Shown(grid, "Product", "Price", "Qty"))
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub AClickOnAnotherCellOfTheNewRowBeingTypedSendsWhatIsTypedNextIntoThatRowAlsoUnderASort()
        ' Each run happens once unsorted and once sorted ascending on Qty through 升序.
        For Each button In {"", "升序"}
            Dim path = WriteOrders()
            Try
                Using form = MainWindowTests.OpenMainForm(path)
                    Dim grid = form.Grid
                    grid.CurrentCell = grid.Rows(0).Cells("Qty")
                    If button <> "" Then MainWindowTests.RibbonButton(form, button).PerformClick()
                    TypeInto(grid, grid.NewRowIndex, "Product", "Axle", Keys.Tab)
                    TypeInto(grid, grid.CurrentCell.RowIndex, "Customer", "Kim", Keys.Tab)
                    ' Qty 4 stays uncommitted in the editor. Under the sort it would belong
                    ' between Qty 3 and 7, so the click must not follow the sorted order into
                    ' another row.
                    TypeInto(grid, grid.CurrentCell.RowIndex, "Qty", "4", Keys.None)
                    ClickCell(grid, grid.CurrentCell.RowIndex, "Price")
                    Assert.Equal({"Axle", "Price"}, {grid.CurrentRow.Cells("Product").FormattedValue, grid.CurrentCell.OwningColumn.Name})
                    TypeInto(grid, grid.CurrentCell.RowIndex, "Price", "9", Keys.Enter)
                    ' Return commits Axle and moves to the Price column of the next new row.
                    Assert.Equal(New Drawing.Point(grid.Columns("Price").Index, grid.NewRowIndex), grid.CurrentCellAddress)
                    Save(form)
                End Using
                Assert.Equal({"Widget/Ann/2.5", "Gadget/Bob/10", "Widget/Cid/2.5", "Sprocket/Ann/0.75", "Axle/Kim/9"}, Saved(path))
            Finally
                File.Delete(path)
            End Try
        Next
    End Sub

    <Fact>
    Public Sub TheFirstRowTypedIntoAGridShowingNoRowsGoesIntoTheCellsClickedAndIsKeptOnceAlsoWhenItLeavesTheList()
        ' An empty table; four rows under 空值 on Customer, which shows none and not the rows typed
        For Each none In {True, False}
            Dim path = WriteOrders(none)
            Try
                Using form = MainWindowTests.OpenMainForm(path)
                    Dim grid = form.Grid
                    ' With Customer current, 空值 acts on that column.
                    If Not none Then
                        grid.CurrentCell = grid.Rows(0).Cells("Customer")
                        MainWindowTests.RibbonButton(form, "空值").PerformClick()
                    End If
                    ' Left with Return, a click below the rows, Tab past the last cell
                    For Each value In {"Cog", "Dan", "Eve"}
                        ' The first click on the new row's Qty begins a row. The second click, at
                        ' the row that click left current, lands on the same cell, and the
                        ' assertion checks it is still Qty.
                        ClickCell(grid, grid.NewRowIndex, "Qty")
                        ClickCell(grid, grid.CurrentCellAddress.Y, "Qty")
                        Assert.Equal("Qty", grid.CurrentCell.OwningColumn.Name)
                        ' The editor is filled directly, and then Tab is sent with text Nothing so
                        ' TypeInto does not move the current cell.
                        grid.BeginEdit(True)
                        grid.EditingControl.Text = "7"
                        TypeInto(grid, grid.CurrentCellAddress.Y, "Qty", Nothing, Keys.Tab)
                        TypeInto(grid, grid.CurrentCellAddress.Y, "Price", "2.5", Keys.None)
                        ' Clicking Customer moves within the row being typed, leaving the 2.5 in
                        ' Price.
                        ClickCell(grid, grid.CurrentCellAddress.Y, "Customer")
                        TypeInto(grid, grid.CurrentCellAddress.Y, "Customer", value, If(value = "Dan", Keys.None, If(value = "Cog", Keys.Enter, Keys.Tab)))
                        If value = "Dan" Then ClickCell(grid, grid.NewRowIndex + 2, "Qty")
                        ' Tab from Customer goes to Qty, so Eve needs two more Tabs, through Qty
                        ' and Price, to get past the last column.
                        If value = "Eve" Then
                            TypeInto(grid, grid.CurrentCellAddress.Y, "Qty", Nothing, Keys.Tab)
                            TypeInto(grid, grid.CurrentCellAddress.Y, "Price", Nothing, Keys.Tab)
                        End If
                        ' DoEvents lets any work the grid posted while the row was left finish
                        ' before the shown rows are read.
                        Application.DoEvents()
                        ' In the empty table each typed row stays in view, giving 1, 2 and then 3
                        ' rows of "7 2.5" after Cog, Dan and Eve. Under 空值 every typed row has a
                        ' Customer, so none is ever shown.
                        Assert.Equal(If(none, Enumerable.Repeat("7 2.5", Array.IndexOf({"Cog", "Dan", "Eve"}, value) + 1), {}), ExtendTableJobTests.Shown(grid, "Qty", "Price"))
                    Next
                    Assert.Equal(New Drawing.Point(0, grid.NewRowIndex), grid.CurrentCellAddress)
                    Save(form)
                End Using
                ' No Product is typed, so each row saves with an empty first field, as /Cog/2.5.
                ' Under 空值 these rows follow the four already there.
                Assert.Equal(If(none, {}, {"Widget/Ann/2.5", "Gadget/Bob/10", "Widget/Cid/2.5", "Sprocket/Ann/0.75"}).Concat({"/Cog/2.5", "/Dan/2.5", "/Eve/2.5"}), Saved(path))
            Finally
                File.Delete(path)
            End Try
        Next
    End Sub

    <Fact>
    Public Sub AValueThatDoesNotFitItsColumnInTheNewRowIsRefusedByReturnTabOrAClickAndTheRowsTypedAfterAreKeptOnce()
        For Each leave In {Keys.Enter, Keys.Tab, Keys.None}
            Dim path = WriteOrders()
            Try
                Using form = MainWindowTests.OpenMainForm(path)
                    Dim grid = form.Grid
                    ' Tab moves to Customer, but the next call makes Qty current itself. Customer
                    ' therefore stays empty, which later shows as Kit//9.
                    TypeInto(grid, grid.NewRowIndex, "Product", "Kit", Keys.Tab)
                    TypeInto(grid, grid.CurrentCell.RowIndex, "Qty", "x", leave)
                    ' For Keys.None, the attempt to leave is a click on Price in the same row.
                    If leave = Keys.None Then ClickCell(grid, grid.CurrentCell.RowIndex, "Price")
                    ' Every way of leaving is refused alike: the cell stays Qty, the editor still
                    ' holds x, and the table still has four rows.
                    Assert.Equal({"Qty", "x", "4"}, {grid.CurrentCell.OwningColumn.Name, grid.EditingControl.Text, GlobalProperties.DataTables("Orders").BaseTable.Rows.Count.ToString()})
                    ' Escape with text Nothing cancels only the Qty edit. The Kit row remains and
                    ' takes Price 9 next.
                    TypeInto(grid, grid.CurrentCell.RowIndex, "Qty", Nothing, Keys.Escape)
                    TypeInto(grid, grid.CurrentCell.RowIndex, "Price", "9", Keys.Enter)
                    TypeInto(grid, grid.NewRowIndex, "Product", "Lox", Keys.Tab)
                    TypeInto(grid, grid.CurrentCell.RowIndex, "Customer", "Rue", Keys.Enter)
                    ' Return after Customer moves to Customer in the next new row, which shows the
                    ' Lox row was committed.
                    Assert.Equal(New Drawing.Point(grid.Columns("Customer").Index, grid.NewRowIndex), grid.CurrentCellAddress)
                    Save(form)
                End Using
                ' Kit and Lox each appear once. Kit's Customer and Lox's Price were never typed,
                ' hence their empty fields.
                Assert.Equal({"Widget/Ann/2.5", "Gadget/Bob/10", "Widget/Cid/2.5", "Sprocket/Ann/0.75", "Kit//9", "Lox/Rue/"}, Saved(path))
            Finally
                File.Delete(path)
            End Try
        Next
    End Sub

    <Fact>
    Public Sub AValueThatDoesNotFitItsColumnInTheNewRowIsRefusedByAClickOutsideItsCellsAlsoUnderASort()
        For Each sorted In {False, True}
            Dim path = WriteOrders()
            Try
                Using form = MainWindowTests.OpenMainForm(path)
                    Dim grid = form.Grid
                    ' A click on the Qty column header sorts by Qty before the row is typed.
                    If sorted Then ClickCell(grid, -1, "Qty")
                    TypeRowWithQtyX(grid, "Tar")
                    ' Under the sort a click on the Price header, else on the empty area below the rows
                    ClickCell(grid, If(sorted, -1, grid.NewRowIndex + 2), "Price")
                    ' After the refused click the editor still holds x and keeps the focus, while
                    ' the table has four rows and the grid five.
                    Assert.Equal({"Qty", "x", "True", "4", "5"}, {grid.CurrentCell.OwningColumn.Name, grid.EditingControl.Text, grid.EditingControl.Focused.ToString(), GlobalProperties.DataTables("Orders").BaseTable.Rows.Count.ToString(), grid.Rows.Count.ToString()})
                    TypeInto(grid, grid.CurrentCell.RowIndex, "Qty", Nothing, Keys.Escape)
                    ' Qty 5 fits, so Return commits Tar and moves to Qty in the next new row.
                    TypeInto(grid, grid.CurrentCell.RowIndex, "Qty", "5", Keys.Enter)
                    Assert.Equal(New Drawing.Point(grid.Columns("Qty").Index, grid.NewRowIndex), grid.CurrentCellAddress)
                    TypeInto(grid, grid.NewRowIndex, "Product", "Lox", Keys.Tab)
                    TypeInto(grid, grid.CurrentCell.RowIndex, "Customer", "Rue", Keys.Enter)
                    ' Seven grid rows: the four, Tar, Lox and the new row.
                    Assert.Equal(7, grid.Rows.Count)
                    Save(form)
                End Using
                ' Tar/Uma/ is saved once, with no Price.
                Assert.Equal({"Widget/Ann/2.5", "Gadget/Bob/10", "Widget/Cid/2.5", "Sprocket/Ann/0.75", "Tar/Uma/", "Lox/Rue/"}, Saved(path))
            Finally
                File.Delete(path)
            End Try
        Next
    End Sub

    <Fact>
    Public Sub ANewRowTypedUnderASortAfterARowWasChosenByItsHeaderIsKeptInItsPlace()
        For Each leave In {Keys.Enter, Keys.Tab, Keys.None}
            Dim path = WriteOrders()
            Try
                Using form = MainWindowTests.OpenMainForm(path)
                    Dim grid = form.Grid
                    ' Widget/Ann's row header, after the sort (before it for a click)
                    If leave = Keys.None Then ClickCell(grid, 0, Nothing)
                    ' The Qty header click sorts to Widget/Cid 1, Widget/Ann 3, Gadget 7, Sprocket
                    ' 12, so Widget/Ann is row 1 after the sort and row 0 before it.
                    ClickCell(grid, -1, "Qty")
                    If leave <> Keys.None Then ClickCell(grid, 1, Nothing)
                    ' Clicking the new row's Product leaves the row chosen by its header before
                    ' anything is typed.
                    ClickCell(grid, grid.NewRowIndex, "Product")
                    TypeInto(grid, grid.NewRowIndex, "Product", "Ivy", Keys.Tab)
                    TypeInto(grid, grid.CurrentCellAddress.Y, "Customer", "Jan", Keys.Tab)
                    ' Qty 6 puts Ivy between Widget/Ann at 3 and Gadget at 7 once the row is
                    ' committed.
                    TypeInto(grid, grid.CurrentCellAddress.Y, "Qty", "6", leave)
                    If leave = Keys.Tab Then TypeInto(grid, grid.CurrentCellAddress.Y, "Price", "2", Keys.Tab)
                    If leave = Keys.None Then ClickCell(grid, 0, "Qty")
                    ' Ivy/Jan sits at its sorted place, third, and the row picked by its header
                    ' was neither overwritten nor moved.
                    Assert.Equal({"Widget Cid", "Widget Ann", "Ivy Jan", "Gadget Bob", "Sprocket Ann"}, ExtendTableJobTests.Shown(grid, "Product", "Customer"))
                End Using
            Finally
                File.Delete(path)
            End Try
        Next
    End Sub

    <Fact>
    Public Sub AClickOnARowHeaderMakesThatRowCurrentAndWhatIsTypedNextGoesIntoItAlsoAfterANewRowUnderASort()
        For Each sorted In {False, True}
            Dim path = WriteOrders()
            Try
                Using form = MainWindowTests.OpenMainForm(path)
                    Dim grid = form.Grid
                    If sorted Then ClickCell(grid, -1, "Qty")
                    ClickCell(grid, 0, "Product")
                    If sorted Then
                        ClickCell(grid, grid.NewRowIndex, "Product")
                        TypeInto(grid, grid.NewRowIndex, "Product", "Ivy", Keys.Tab)
                        TypeInto(grid, grid.CurrentCellAddress.Y, "Customer", "Jan", Keys.Tab)
                        ' Ivy's Qty 6 is left uncommitted, so the row-header click below is also
                        ' what commits it.
                        TypeInto(grid, grid.CurrentCellAddress.Y, "Qty", "6", Keys.None)
                    End If
                    ' Widget/Ann's row header under the sort, Widget/Cid's without
                    ClickCell(grid, If(sorted, 1, 2), Nothing)
                    ' Appending the current row index to the selected rows' indexes and taking
                    ' Distinct yields a single value only when the selected row and the current
                    ' row are the same header-clicked row.
                    Assert.Equal({If(sorted, 1, 2)}, grid.SelectedRows.Cast(Of DataGridViewRow).Select(Function(r) r.Index).Append(grid.CurrentCellAddress.Y).Distinct())
                    grid.BeginEdit(True)
                    grid.EditingControl.Text = "Zed"
                    ' With text Nothing the row and column arguments are ignored, and Return
                    ' commits Zed wherever the editor stands.
                    TypeInto(grid, 0, Nothing, Nothing, Keys.Enter)
                    ' Zed replaces the Product of the header-clicked row: Widget/Ann under the
                    ' sort, Widget/Cid without it. Ivy/Jan keeps its sorted place.
                    Assert.Equal(If(sorted, {"Widget Cid", "Zed Ann", "Ivy Jan", "Gadget Bob", "Sprocket Ann"}, {"Widget Ann", "Gadget Bob", "Zed Cid", "Sprocket Ann"}), ExtendTableJobTests.Shown(grid, "Product", "Customer"))
                End Using
            Finally
                File.Delete(path)
            End Try
        Next
    End Sub

    <Fact>
    Public Sub SavingOrClosingWithAValueThatDoesNotFitItsColumnLeftInTheNewRowAddsNoRowWithIt()
        For Each sorted In {False, True}
            Dim path = WriteOrders()
            Try
                Using form = MainWindowTests.OpenMainForm(path)
                    Dim grid = form.Grid
                    If sorted Then ClickCell(grid, -1, "Qty")
                    TypeRowWithQtyX(grid, "Tar")
                    ' Saving while x waits in the new row's Qty editor must neither commit that
                    ' row nor close the editor.
                    Save(form)
                    ' After the save the editor still holds x, the table has four rows, the grid
                    ' has five, and the file has four.
                    Assert.Equal({"Qty", "x", "4", "5"}, {grid.CurrentCell.OwningColumn.Name, grid.EditingControl.Text, GlobalProperties.DataTables("Orders").BaseTable.Rows.Count.ToString(), grid.Rows.Count.ToString()})
                    Assert.Equal(4, Saved(path).Length)
                    TypeInto(grid, grid.CurrentCellAddress.Y, "Qty", Nothing, Keys.Escape)
                    TypeInto(grid, grid.CurrentCellAddress.Y, "Qty", "5", Keys.Enter)
                    TypeInto(grid, grid.NewRowIndex, "Product", "Lox", Keys.Tab)
                    TypeInto(grid, grid.CurrentCellAddress.Y, "Customer", "Rue", Keys.Tab)
                    ' y does not fit Qty either, and it is still in the editor when the form
                    ' closes.
                    TypeInto(grid, grid.CurrentCellAddress.Y, "Qty", "y", Keys.None)
                    form.Close()
                End Using
                ' After closing, the file holds Tar, committed after the explicit save, but no Lox
                ' row, the one left holding y.
                Assert.Equal({"Widget/Ann/2.5", "Gadget/Bob/10", "Widget/Cid/2.5", "Sprocket/Ann/0.75", "Tar/Uma/"}, Saved(path))
            Finally
                File.Delete(path)
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Clicks the ribbon's tab as the mouse does, which gives the tab control the focus.
    ''' </summary>
    Private Shared Sub ClickRibbonTab(ByVal form As MainForm, ByVal caption As String)
        Dim tabs = form.Ribbon.Ribbon
        ' The tab is found by caption, and its index among the TabPages gives the rectangle that
        ' Press clicks 5 pixels into. DoEvents then lets the focus change and tab switch finish.
        Press(tabs, tabs.GetTabRect(tabs.TabPages.IndexOf(tabs.Tabs.Cast(Of C1.Win.C1Ribbon.RibbonTab).First(Function(t) t.Text = caption))))
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub AValueThatDoesNotFitItsColumnInTheNewRowIsRefusedByARibbonTabAndLeftOutByANewProject()
        For Each sorted In {False, True}
            Dim path = WriteOrders()
            ' The new project is made in a temp folder of its own, named by a fresh Guid, which
            ' Finally deletes with its contents.
            Dim folder = Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N"))).FullName
            Try
                Using form = MainWindowTests.OpenMainForm(path)
                    Dim grid = form.Grid
                    If sorted Then ClickCell(grid, -1, "Qty")
                    ' Tar is refused, then cancelled and committed with Qty 5. Lox is refused too
                    ' but left in its editor, so the new project is made with an unfit value still
                    ' pending.
                    For Each product In {"Tar", "Lox"}
                        TypeRowWithQtyX(grid, product)
                        ' Focusing the editor first means the ribbon click takes the focus away
                        ' from it, as a real click would.
                        grid.EditingControl.Focus()
                        ClickRibbonTab(form, "项目")
                        ' Because Tar is committed in the first pass, the counts are four table
                        ' rows and five grid rows for Tar, then five and six for Lox.
                        Assert.Equal({"x", "True", If(product = "Tar", "4", "5"), If(product = "Tar", "5", "6")}, {grid.EditingControl.Text, grid.EditingControl.Focused.ToString(), GlobalProperties.DataTables("Orders").BaseTable.Rows.Count.ToString(), grid.Rows.Count.ToString()})
                        If product = "Lox" Then Exit For
                        TypeInto(grid, grid.CurrentCellAddress.Y, "Qty", Nothing, Keys.Escape)
                        TypeInto(grid, grid.CurrentCellAddress.Y, "Qty", "5", Keys.Enter)
                    Next
                    ProjectJobTests.WithDialog(Of frmNewFile)(
                        Sub() MainWindowTests.RibbonButton(form, "新建项目").PerformClick(),
                        Sub(f)
                            f.txtFolder.Text = folder
                            f.txtName.Text = "np1"
                            f.StructureEditor1.DataTable.Rows.Add("Item", "字符型")
                            f.btnOK.PerformClick()
                        End Sub)
                    ' The first project's file still has Tar once and no Lox, so making the new
                    ' project left out the pending Lox row.
                    Assert.Equal({"Widget/Ann/2.5", "Gadget/Bob/10", "Widget/Cid/2.5", "Sprocket/Ann/0.75", "Tar/Uma/"}, Saved(path))
                    TypeInto(form.Grid, form.Grid.NewRowIndex, "Item", "Pen", Keys.Enter)
                    ' In the new project, Pen is the one row of 表A, and the grid shows it plus its
                    ' new row.
                    Assert.Equal({1, 2}, {GlobalProperties.DataTables("表A").BaseTable.Rows.Count, form.Grid.Rows.Count})
                End Using
            Finally
                File.Delete(path)
                Directory.Delete(folder, True)
            End Try
        Next
    End Sub

    <Fact>
    Public Sub ARowBegunInTheNewRowWithNothingTypedIsNotSavedAndTheNextRowTypedThereIsKeptOnce()
        For Each none In {False, True}
            Dim path = WriteOrders(none)
            Try
                Using form = MainWindowTests.OpenMainForm(path)
                    Dim grid = form.Grid
                    ' Two clicks on the new row's Product begin a row and open an empty editor on
                    ' it.
                    ClickCell(grid, grid.NewRowIndex, "Product")
                    ClickCell(grid, grid.NewRowIndex, "Product")
                    Assert.True(grid.IsCurrentCellInEditMode)
                    Save(form)
                    ' Saving writes no empty row: none for the empty project, and only the four
                    ' for the full one.
                    Assert.Equal(If(none, 0, 4), Saved(path).Length)
                    TypeInto(grid, grid.NewRowIndex, "Product", "Tar", Keys.Enter)
                    ' A second row is begun the same way, and the form is closed with nothing
                    ' typed in it.
                    ClickCell(grid, grid.NewRowIndex, "Customer")
                    ClickCell(grid, grid.NewRowIndex, "Customer")
                    form.Close()
                End Using
                ' Only Tar// follows the rows that were already there, so the empty row begun
                ' before closing was not saved.
                Assert.Equal({"Tar//"}, Saved(path).Skip(If(none, 0, 4)))
            Finally
                File.Delete(path)
            End Try
        Next
    End Sub

    <Fact>
    Public Sub ARowBegunInTheNewRowIsLeftOutByARibbonTabOrAPageSwitchAndARowWithAValueThatDoesNotFitByAPageSwitch()
        Dim path = WriteOrders(customers:=True)
        Try
            Using form = MainWindowTests.OpenMainForm(path)
                Dim grid = form.Grid
                ' "ribbon" leaves a begun empty row through the 表 tab, "page" leaves one by
                ' switching pages, and "value" leaves Tar/Uma with x by switching pages.
                For Each leave In {"ribbon", "page", "value"}
                    If leave = "value" Then
                        TypeRowWithQtyX(grid, "Tar")
                    Else
                        ClickCell(grid, grid.NewRowIndex, "Product")
                        ClickCell(grid, grid.NewRowIndex, "Product")
                    End If
                    If leave = "ribbon" Then
                        ClickRibbonTab(form, "表")
                    Else
                        For Each page In {1, 0}
                            ' Page 1 is pressed and then page 0, leaving the first page and coming
                            ' back to it.
                            Press(form.tabControl1, form.tabControl1.GetTabRect(page))
                            Application.DoEvents()
                        Next
                    End If
                    ' Each way of leaving keeps the table at four rows and the grid at five.
                    Assert.Equal({4, 5}, {GlobalProperties.DataTables("Orders").BaseTable.Rows.Count, grid.Rows.Count})
                Next
                Save(form)
                Assert.Equal(4, Saved(path).Length)
                TypeInto(grid, grid.NewRowIndex, "Product", "Pen", Keys.Enter)
                Save(form)
            End Using
            ' Only Pen follows the four; the Tar row holding x was never saved.
            Assert.Equal({"Widget/Ann/2.5", "Gadget/Bob/10", "Widget/Cid/2.5", "Sprocket/Ann/0.75", "Pen//"}, Saved(path))
        Finally
            File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub ANewRowTypedUnderAFilterIsOneRowThatStaysInViewUntilItIsLeft()
        Dim path = WriteOrders()
        Try
            Using form = MainWindowTests.OpenMainForm(path)
                Dim grid = form.Grid
                FilterAnn(form)
                ' Zed has no Customer yet, so it does not match Ann, yet the row must stay in view
                ' and current while it is typed.
                TypeInto(grid, grid.NewRowIndex, "Product", "Zed", Keys.Tab)
                Assert.Equal({"Zed", "Customer"}, {grid.CurrentRow.Cells("Product").FormattedValue, grid.CurrentCell.OwningColumn.Name})
                ' Zoe does not match Ann, so once Return commits the row it leaves the view.
                TypeInto(grid, grid.CurrentCell.RowIndex, "Customer", "Zoe", Keys.Enter)
                Assert.Equal({"Widget Ann", "Sprocket Ann"}, ExtendTableJobTests.Shown(grid, "Product", "Customer"))
                TypeInto(grid, grid.NewRowIndex, "Product", "Nut", Keys.Tab)
                ' Nut/Ann matches the filter and stays in view after it is committed.
                TypeInto(grid, grid.CurrentCell.RowIndex, "Customer", "Ann", Keys.Enter)
                TypeInto(grid, grid.NewRowIndex, "Product", "Pin", Keys.Tab)
                TypeInto(grid, grid.CurrentCell.RowIndex, "Customer", "Gus", Keys.None)
                ' The click on row 0 leaves the Pin row, and its Customer Gus takes it out of
                ' view.
                ClickCell(grid, 0, "Qty")
                Assert.Equal({"Widget Ann", "Sprocket Ann", "Nut Ann"}, ExtendTableJobTests.Shown(grid, "Product", "Customer"))
                ClearFilter(form)
                Save(form)
            End Using
            ' All three new rows are saved once, in the order typed, whether or not they matched
            ' the filter.
            Assert.Equal({"Widget/Ann/2.5", "Gadget/Bob/10", "Widget/Cid/2.5", "Sprocket/Ann/0.75", "Zed/Zoe/", "Nut/Ann/", "Pin/Gus/"}, Saved(path))
        Finally
            File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub TabAfterAnEditThatMovesItsRowUnderASortGoesOnInThatRow()
        Dim path = WriteOrders()
        Try
            Using form = MainWindowTests.OpenMainForm(path)
                Dim grid = form.Grid
                ' With Qty current, 升序 gives Widget/Cid 1, Widget/Ann 3, Gadget 7, Sprocket 12.
                grid.CurrentCell = grid.Rows(0).Cells("Qty")
                MainWindowTests.RibbonButton(form, "升序").PerformClick()
                ' Row 2 is Gadget. Qty 0 moves it to the top, and Tab must still go to Gadget's
                ' Price, not to the Price of whatever row now sits at index 2.
                TypeInto(grid, 2, "Qty", "0", Keys.Tab)
                Assert.Equal({"Gadget", "Price"}, {grid.CurrentRow.Cells("Product").Value, grid.CurrentCell.OwningColumn.Name})
                TypeInto(grid, grid.CurrentCell.RowIndex, "Price", "9", Keys.Enter)
                TypeInto(grid, grid.NewRowIndex, "Product", "Washer", Keys.Tab)
                TypeInto(grid, grid.CurrentCell.RowIndex, "Customer", "Dan", Keys.Tab)
                ' Qty 20 sorts Washer after Sprocket's 12, and the Tab after it must stay in
                ' Washer's row.
                TypeInto(grid, grid.CurrentCell.RowIndex, "Qty", "20", Keys.Tab)
                Assert.Equal({"Washer", "Price"}, {grid.CurrentRow.Cells("Product").FormattedValue, grid.CurrentCell.OwningColumn.Name})
                TypeInto(grid, grid.CurrentCell.RowIndex, "Price", "3", Keys.Enter)
                Assert.Equal({"Gadget 0 9", "Widget 1 2.5", "Widget 3 2.5", "Sprocket 12 0.75", "Washer 20 3"}, ExtendTableJobTests.Shown(grid, "Product", "Qty", "Price"))
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub AnEditedValueOfTheSortedColumnMovesItsRowAndChangesNoOther()
        Dim path = WriteOrders()
        Try
            Using form = MainWindowTests.OpenMainForm(path)
                Dim grid = form.Grid
                ' Ascending on Price the rows are Sprocket 0.75, Widget/Ann 2.5, Widget/Cid 2.5,
                ' Gadget 10.
                grid.CurrentCell = grid.Rows(0).Cells("Price")
                MainWindowTests.RibbonButton(form, "升序").PerformClick()
                ' Price 99 on row 0 moves Sprocket to the end, and the other three keep their
                ' order.
                TypeInto(grid, 0, "Price", "99", Keys.Enter)
                Assert.Equal({"Widget", "Widget", "Gadget", "Sprocket"}, ExtendTableJobTests.Shown(grid, "Product"))
                ' Row 2 is now Gadget. Price 1 is left in its editor and committed by the click on
                ' row 3, which moves Gadget to the top.
                TypeInto(grid, 2, "Price", "1", Keys.None)
                ClickCell(grid, 3, "Qty")
                Assert.Equal({"1", "2.5", "2.5", "99"}, ExtendTableJobTests.Shown(grid, "Price"))
                Save(form)
            End Using
            ' Only Gadget and Sprocket changed, each in its own place in the file; both Widgets
            ' keep 2.5.
            Assert.Equal({"Widget/Ann/2.5", "Gadget/Bob/1", "Widget/Cid/2.5", "Sprocket/Ann/99"}, Saved(path))
        Finally
            File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub ARunWindowsRecordGridAndBoxesFollowTheMainGridsRowsAndEditsAndKeepTheirOwn()
        Dim path = WriteOrders()
        Try
            Using form = MainWindowTests.OpenMainForm(path)
                DesignBoxesAndRecordGrid(form)
                ' The same checks run docked and then 并列, with the style switched after the first
                ' pass.
                For Each style In {FormStyleEnum.停靠, FormStyleEnum.并列}
                    Dim run = DesignWindowTests.RunWindow(form, "窗口1")
                    Dim records = CType(run.Controls("RecordGrid1"), CustomRecordGrid).Grid
                    ' The main grid stands on its new row before each move, so the table count
                    ' below checks that passing through it added no row.
                    form.Grid.CurrentCell = form.Grid.Rows(form.Grid.NewRowIndex).Cells("Product")
                    ClickCell(form.Grid, 3, "Customer")
                    ' The record grid follows the main grid's click to row 3, and only that row is
                    ' selected there.
                    Assert.Equal(3, records.CurrentCellAddress.Y)
                    Assert.Equal({3}, records.SelectedCells.Cast(Of DataGridViewCell).Select(Function(c) c.RowIndex).Distinct())
                    form.Grid.CurrentCell = form.Grid.Rows(form.Grid.NewRowIndex).Cells("Product")
                    form.Grid.CurrentCell = form.Grid.Rows(1).Cells("Product")
                    Assert.Equal(1, records.CurrentCellAddress.Y)
                    Assert.Equal(4, GlobalProperties.DataTables("Orders").BaseTable.Rows.Count)
                    run.Close()
                    If style = FormStyleEnum.停靠 Then DesignWindowTests.SetFormStyle(form, "窗口1", FormStyleEnum.并列)
                Next
                Dim window = DesignWindowTests.RunWindow(form, "窗口1")
                Dim grid = CType(window.Controls("RecordGrid1"), CustomRecordGrid).Grid
                Dim boxes = window.Pane.Controls.OfType(Of CustomTextBox).ToList()
                form.Grid.CurrentCell = form.Grid.Rows(form.Grid.NewRowIndex).Cells("Product")
                ' Pin/Gus goes into the record grid's new row, at index 4, the first past the four
                ' rows.
                TypeInto(grid, 4, "Product", "Pin", Keys.Tab)
                TypeInto(grid, 4, "Customer", "Gus", Keys.Enter)
                ' The click on the main grid commits Pin in the record grid, and both grids then
                ' show it as a fifth row.
                ClickCell(form.Grid, 0, "Qty")
                Assert.Equal({"Widget Ann", "Gadget Bob", "Widget Cid", "Sprocket Ann", "Pin Gus"}, ExtendTableJobTests.Shown(form.Grid, "Product", "Customer"))
                Assert.Equal({"Widget Ann", "Gadget Bob", "Widget Cid", "Sprocket Ann", "Pin Gus"}, ExtendTableJobTests.Shown(grid, "Product", "Customer"))
                ' The boxes are told apart by their text on the current row, Widget/Ann: Qty 3 and
                ' Customer Ann.
                Dim qty = boxes.Single(Function(b) b.Text = "3")
                Dim customer = boxes.Single(Function(b) b.Text = "Ann")
                ' Moving to Gadget at row 1 makes the boxes show its Qty 7 and the Customer just
                ' typed, Bea.
                TypeInto(form.Grid, 1, "Customer", "Bea", Keys.Tab)
                Assert.Equal({"7", "Bea"}, {qty.Text, customer.Text})
                form.Grid.CurrentCell = form.Grid.Rows(0).Cells("Qty")
                ' The expected rows show 升序 on Qty putting Pin, which has no Qty, first, followed
                ' by Widget/Cid, Widget/Ann, Gadget and Sprocket, so row 2 is Widget/Ann.
                MainWindowTests.RibbonButton(form, "升序").PerformClick()
                TypeInto(form.Grid, 2, "Customer", "Amy", Keys.Tab)
                Assert.Equal({"3", "Amy"}, {qty.Text, customer.Text})
                ' The Qty box is set directly and then left by a click on the main grid, after
                ' which only the clicked row may be selected.
                qty.Text = "5"
                ClickCell(form.Grid, 0, "Qty")
                Assert.Equal({form.Grid.CurrentCellAddress.Y}, form.Grid.SelectedCells.Cast(Of DataGridViewCell).Select(Function(c) c.RowIndex))
                Assert.Equal({"Pin Gus", "Widget Cid", "Widget Amy", "Gadget Bea", "Sprocket Ann"}, ExtendTableJobTests.Shown(form.Grid, "Product", "Customer"))
                window.Close()
                Save(form)
            End Using
            ' The saved order is table order, so Pin comes last even though it shows first under
            ' the sort.
            Assert.Equal({"Widget/Amy/2.5", "Gadget/Bea/10", "Widget/Cid/2.5", "Sprocket/Ann/0.75", "Pin/Gus/"}, Saved(path))
        Finally
            File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub RowsTypedInARunWindowsRecordGridOrTableNewRowAddNoEmptyRowWhenTheMainGridIsClicked()
        Dim path = WriteOrders()
        Try
            Using form = MainWindowTests.OpenMainForm(path)
                ' ClickCell aims at displayed cell rectangles, so the extra height keeps more of
                ' the main grid's rows on screen beside the docked window.
                form.Height += 200
                MainWindowTests.RibbonButton(form, "新建窗口").PerformClick()
                Dim w = Application.OpenForms.OfType(Of frmChild).Single()
                w.InsertControl(ControlTypeEnum.RecordGrid)
                w.SelectOnly(Nothing)
                w.InsertControl(ControlTypeEnum.Table)
                Assert.True(DesignWindowTests.EditInGrid(w, "RelationTable", "Orders"))
                DesignWindowTests.EditInGrid(w, "AllowEdit", True)
                w.SelectOnly(Nothing)
                Assert.True(DesignWindowTests.EditInGrid(w, "FormStyle", FormStyleEnum.停靠))
                w.Close()
                For Each style In {FormStyleEnum.停靠, FormStyleEnum.并列}
                    Dim run = DesignWindowTests.RunWindow(form, "窗口1")
                    ' Each of the two grids, in each of the two styles, adds the same three rows:
                    ' Nail, Rod and Bolt.
                    For Each grid In {CType(run.Controls("RecordGrid1"), CustomRecordGrid).Grid, CType(run.Controls("Table1"), CustomTable).Grid}
                        TypeInto(grid, grid.NewRowIndex, "Product", "Nail", Keys.Tab)
                        TypeInto(grid, grid.CurrentCell.RowIndex, "Customer", "Eve", Keys.Enter)
                        ' The row the record grid began shows in the main grid, its current cell there: a click on that cell, then on the new row
                        ClickCell(form.Grid, form.Grid.CurrentCellAddress.Y, "Product")
                        ClickCell(form.Grid, form.Grid.NewRowIndex, "Product")
                        ' Two clicks leave the main grid on its new row, without an empty row
                        ' added for the row the other grid began.
                        Assert.Equal(form.Grid.NewRowIndex, form.Grid.CurrentCellAddress.Y)
                        TypeInto(form.Grid, form.Grid.NewRowIndex, "Product", "Rod", Keys.Enter)
                        ' Clicking row 1 of the main grid moves the run window's grid to row 1 as
                        ' well, with only that row selected.
                        ClickCell(form.Grid, 1, "Qty")
                        Assert.Equal(1, grid.CurrentCellAddress.Y)
                        Assert.Equal({1}, grid.SelectedCells.Cast(Of DataGridViewCell).Select(Function(c) c.RowIndex).Distinct())
                        TypeInto(grid, grid.NewRowIndex, "Product", "Bolt", Keys.Tab)
                        ' Dan is left in the Customer editor and committed by the click on the
                        ' main grid below.
                        TypeInto(grid, grid.CurrentCell.RowIndex, "Customer", "Dan", Keys.None)
                        ClickCell(form.Grid, 0, "Qty")
                    Next
                    run.Close()
                    If style = FormStyleEnum.停靠 Then DesignWindowTests.SetFormStyle(form, "窗口1", FormStyleEnum.并列)
                Next
                Save(form)
            End Using
            Dim typed = {"Nail/Eve/", "Rod//", "Bolt/Dan/"}
            ' Repeat gives the three typed rows four times, once for each grid in each style, and
            ' SelectMany flattens them into twelve rows after the four.
            Assert.Equal({"Widget/Ann/2.5", "Gadget/Bob/10", "Widget/Cid/2.5", "Sprocket/Ann/0.75"}.Concat(Enumerable.Repeat(typed, 4).SelectMany(Function(t) t)), Saved(path))
        Finally
            File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub ClosingARunWindowWhileTheMainOrItsRecordGridStandsOnItsNewRowAddsNoEmptyRow()
        For Each none In {False, True}
            Dim path = WriteOrders(none)
            Try
                Using form = MainWindowTests.OpenMainForm(path)
                    DesignBoxesAndRecordGrid(form)
                    For Each style In {FormStyleEnum.停靠, FormStyleEnum.并列}
                        ' A click on the new row begins its row; a second click opens an editor on it (negative: the record grid's)
                        For Each clicks In {1, 2, -1, -2}
                            Dim run = DesignWindowTests.RunWindow(form, "窗口1")
                            ' Positive counts click the main grid and negative counts click the
                            ' record grid; Math.Abs gives the number of clicks.
                            Dim grid = If(clicks > 0, form.Grid, CType(run.Controls("RecordGrid1"), CustomRecordGrid).Grid)
                            For i = 1 To Math.Abs(clicks)
                                ClickCell(grid, grid.NewRowIndex, "Product")
                            Next
                            run.Close()
                            ' With no rows, row 0 is the main grid's new row; otherwise row 1 is
                            ' Gadget.
                            ClickCell(form.Grid, If(none, 0, 1), "Qty")
                            ' One grid row for the empty table and five for the full one means
                            ' closing the window added no empty row.
                            Assert.Equal(If(none, 1, 5), form.Grid.Rows.Count)
                        Next
                        If style = FormStyleEnum.停靠 Then DesignWindowTests.SetFormStyle(form, "窗口1", FormStyleEnum.并列)
                    Next
                    ' A row typed into the record grid's new row and left there is kept as the window closes
                    Dim typed = DesignWindowTests.RunWindow(form, "窗口1")
                    Dim records = CType(typed.Controls("RecordGrid1"), CustomRecordGrid).Grid
                    ' Uma is left uncommitted in the record grid's editor when the window closes.
                    TypeInto(records, records.NewRowIndex, "Product", "Uma", Keys.None)
                    typed.Close()
                    TypeInto(form.Grid, form.Grid.NewRowIndex, "Product", "Tar", Keys.Enter)
                    Save(form)
                End Using
                ' Uma and Tar are each saved once. Skip(4) drops the four rows that the empty
                ' project never had.
                Assert.Equal({"Widget/Ann/2.5", "Gadget/Bob/10", "Widget/Cid/2.5", "Sprocket/Ann/0.75", "Uma//", "Tar//"}.Skip(If(none, 4, 0)), Saved(path))
            Finally
                File.Delete(path)
            End Try
        Next
    End Sub

    <Fact>
    Public Sub AValueTypedIntoARunWindowsBoxThatMovesItsRowUnderASortKeepsBoxesAndGridsOnThatRow()
        Dim path = WriteOrders()
        Try
            Using form = MainWindowTests.OpenMainForm(path)
                DesignBoxesAndRecordGrid(form)
                ' The Qty header click sorts the main grid by Qty for the rest of the test.
                ClickCell(form.Grid, -1, "Qty")
                For Each style In {FormStyleEnum.停靠, FormStyleEnum.并列}
                    ' Docked, row 0 is Widget/Cid with Qty 1, set to 13 and Cal. Under 并列, row 0
                    ' is then Widget/Ann with Qty 3, set to 20 and Amy. Either new Qty moves the
                    ' row to the end, index 3.
                    Dim typed = If(style = FormStyleEnum.停靠, {"1", "13", "Cal"}, {"3", "20", "Amy"})
                    Dim run = DesignWindowTests.RunWindow(form, "窗口1")
                    Dim records = CType(run.Controls("RecordGrid1"), CustomRecordGrid).Grid
                    ClickCell(form.Grid, 0, "Customer")
                    Dim boxes = run.Pane.Controls.OfType(Of CustomTextBox).ToList()
                    ' The Qty box is the one showing the clicked row's Qty, and the Customer box
                    ' is the other one.
                    Dim qty = boxes.Single(Function(b) b.Text = typed(0))
                    Dim customer = boxes.Single(Function(b) b IsNot qty)
                    qty.Text = typed(1)
                    customer.Text = typed(2)
                    For Each grid As DataGridView In {form.Grid, records}
                        Assert.Equal({typed(1), typed(2)}, {grid.CurrentRow.Cells("Qty").FormattedValue, grid.CurrentRow.Cells("Customer").Value})
                        ' Both grids follow the moved row to index 3 and select only that row.
                        Assert.Equal({3}, grid.SelectedCells.Cast(Of DataGridViewCell).Select(Function(c) c.RowIndex).Distinct())
                    Next
                    Assert.Equal({typed(1), typed(2)}, {qty.Text, customer.Text})
                    run.Close()
                    If style = FormStyleEnum.停靠 Then DesignWindowTests.SetFormStyle(form, "窗口1", FormStyleEnum.并列)
                Next
                Save(form)
            End Using
            ' Amy and Cal land in the Widgets' own places in the file.
            Assert.Equal({"Widget/Amy/2.5", "Gadget/Bob/10", "Widget/Cal/2.5", "Sprocket/Ann/0.75"}, Saved(path))
        Finally
            File.Delete(path)
        End Try
    End Sub

    ''' <summary>
    ''' Chooses all of the box's text, types text over it key by key as the keyboard does, and leaves the box with Tab.
    ''' </summary>
    Private Shared Sub TypeIntoBox(ByVal box As TextBox, ByVal text As String, Optional ByVal leave As Boolean = True)
        ' Selecting all first makes the first character replace the box's whole text.
        box.SelectAll()
        ' Each character is sent through WndProc as a &H102 message carrying the character code in
        ' WParam, so the box handles it as typed input rather than as a Text assignment.
        Dim wndProc = GetType(TextBox).GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        For Each ch In text
            wndProc.Invoke(box, {Message.Create(box.Handle, &H102, New IntPtr(AscW(ch)), IntPtr.Zero)})
        Next
        ' The box must have taken every character.
        Assert.Equal(text, box.Text)
        ' Tab goes through PreProcessMessage as a real key would, and it must be handled.
        If leave Then Assert.True(box.PreProcessMessage(Message.Create(box.Handle, &H100, New IntPtr(CInt(Keys.Tab)), IntPtr.Zero)))
    End Sub

    <Fact>
    Public Sub TextTypedIntoARunWindowsBoxIsWrittenWhenLeftAndAWrongValueOrARepeatIsRefusedOnce()
        Dim path = WriteOrders()
        Dim messages As New List(Of String)
        Try
            Using form = EventCodeJobTests.OpenMainForm(path, messages)
                DesignBoxesAndRecordGrid(form)
                Dim orders = GlobalProperties.DataTables("Orders").BaseTable
                ' Unique makes any Qty already in the table a constraint violation. The existing
                ' values 3, 7, 1 and 12 differ, so turning it on succeeds.
                orders.Columns("Qty").Unique = True
                Dim run = DesignWindowTests.RunWindow(form, "窗口1")
                Dim boxes = run.Pane.Controls.OfType(Of CustomTextBox).ToList()
                ' The run window starts on row 0, Widget/Ann, whose Qty is 3.
                Dim qty = boxes.Single(Function(b) b.Text = "3")
                Dim customer = boxes.Single(Function(b) b IsNot qty)
                ' 4x7 does not fit Integer and 12 repeats Sprocket's Qty, so both are refused and
                ' the box falls back to 3. Only 15 is kept.
                For Each typed In {"4x7", "12", "15"}
                    qty.Focus()
                    TypeIntoBox(qty, typed)
                    Assert.Equal(If(typed = "15", "15", "3"), qty.Text)
                Next
                customer.Focus()
                TypeIntoBox(customer, "Annie")
                Assert.Equal({"15", "Annie"}, {qty.Text, customer.Text})
                ' Row 0 of the table takes both values left with Tab.
                Assert.Equal({"15", "Annie"}, {orders.Rows(0)("Qty").ToString(), orders.Rows(0)("Customer").ToString()})
                ' Across all the typing, exactly one message reaches the list passed to
                ' OpenMainForm.
                Assert.Equal(1, messages.Count)
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub AnEditInTheMainGridThatMovesItsRowUnderASortLeavesARunWindowsBoxesOnTheRowTheGridsShow()
        Dim path = WriteOrders()
        Try
            Using form = MainWindowTests.OpenMainForm(path)
                DesignBoxesAndRecordGrid(form)
                ClickCell(form.Grid, -1, "Qty")
                For Each style In {FormStyleEnum.停靠, FormStyleEnum.并列}
                    ' Each style types its own Qty and Customer, so the two passes write different
                    ' rows.
                    Dim typed = If(style = FormStyleEnum.停靠, {"30", "Zed"}, {"40", "Yan"})
                    Dim run = DesignWindowTests.RunWindow(form, "窗口1")
                    Dim records = CType(run.Controls("RecordGrid1"), CustomRecordGrid).Grid
                    ClickCell(form.Grid, 2, "Qty")
                    Dim customer = run.Pane.Controls.OfType(Of CustomTextBox).Single(Function(b) b.Text = CStr(form.Grid.CurrentRow.Cells("Customer").Value))
                    ' moved keeps the DataRow itself, so it can still be checked after the Qty
                    ' edit re-sorts the grid.
                    Dim moved = CType(form.Grid.CurrentRow.DataBoundItem, System.Data.DataRowView).Row
                    ' The new Qty sends that row to the end. The box must then show the Customer
                    ' of whichever row the grid shows as current.
                    TypeInto(form.Grid, 2, "Qty", typed(0), Keys.Enter)
                    Assert.Equal(form.Grid.CurrentRow.Cells("Customer").Value, customer.Text)
                    customer.Focus()
                    TypeIntoBox(customer, typed(1))
                    For Each grid As DataGridView In {form.Grid, records}
                        Assert.Equal(typed(1), grid.CurrentRow.Cells("Customer").Value)
                    Next
                    ' The Customer typed into the box went to the current row, not to the row the
                    ' Qty edit moved.
                    Assert.NotEqual(typed(1), moved("Customer"))
                    run.Close()
                    If style = FormStyleEnum.停靠 Then DesignWindowTests.SetFormStyle(form, "窗口1", FormStyleEnum.并列)
                Next
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub TextTypedIntoARunWindowsBoxThatMovesItsRowUnderASortGoesIntoThatRowWhenAMainGridOrRecordGridRowIsClicked()
        Dim path = WriteOrders()
        Try
            Using form = MainWindowTests.OpenMainForm(path)
                DesignBoxesAndRecordGrid(form)
                ' All three rounds run with the window 并列.
                DesignWindowTests.SetFormStyle(form, "窗口1", FormStyleEnum.并列)
                ClickCell(form.Grid, -1, "Qty")
                Dim orders = GlobalProperties.DataTables("Orders").BaseTable
                ' Widget/Ann 3 → 20 above Widget/Cid, then Gadget/Bob 7 → 55 below Sprocket/Ann; then a click in the window's own record grid,
                ' on the row whose place Widget/Cy 1 → 30 takes
                For Each typed In {New With {.Row = 1, .Qty = "20", .Click = 0, .Then = "Cy", .Records = False}, New With {.Row = 2, .Qty = "55", .Click = 3, .Then = "Al", .Records = False}, New With {.Row = 0, .Qty = "30", .Click = 2, .Then = "Bo", .Records = True}}
                    ClickCell(form.Grid, typed.Row, "Qty")
                    ' Both DataRows are captured before typing, so clicked is the row at the
                    ' click's index before the Qty change re-sorts the grid.
                    Dim typedInto = CType(form.Grid.CurrentRow.DataBoundItem, System.Data.DataRowView).Row
                    Dim clicked = CType(form.Grid.Rows(typed.Click).DataBoundItem, System.Data.DataRowView).Row
                    Dim run = DesignWindowTests.RunWindow(form, "窗口1")
                    Dim records = CType(run.Controls("RecordGrid1"), CustomRecordGrid).Grid
                    Dim boxes = run.Pane.Controls.OfType(Of CustomTextBox).ToList()
                    Dim qty = boxes.Single(Function(b) b.Text = typedInto("Qty").ToString())
                    qty.Focus()
                    ' With leave False the box keeps the focus and its text is not yet written, so
                    ' the click below is what writes it.
                    TypeIntoBox(qty, typed.Qty, False)
                    ' The third round clicks in the run window's record grid; the first two click
                    ' in the main grid.
                    ClickCell(If(typed.Records, records, form.Grid), typed.Click, "Qty")
                    Application.DoEvents()
                    ' The typed Qty reached the row it was typed into, even though the click moved
                    ' away from it.
                    Assert.Equal(typed.Qty, typedInto("Qty").ToString())
                    Assert.False(records.IsCurrentCellInEditMode)
                    For Each grid As DataGridView In {form.Grid, records}
                        ' Both grids stand on the row that was under the mouse, not on the row
                        ' that now occupies that index.
                        Assert.Same(clicked, CType(grid.CurrentRow.DataBoundItem, System.Data.DataRowView).Row)
                    Next
                    Dim customer = boxes.Single(Function(b) b IsNot qty)
                    ' The boxes switched to the clicked row's values.
                    Assert.Equal({clicked("Qty").ToString(), clicked("Customer").ToString()}, {qty.Text, customer.Text})
                    customer.Focus()
                    TypeIntoBox(customer, typed.Then)
                    Assert.Equal(typed.Then, clicked("Customer"))
                    run.Close()
                Next
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub SortEventsRunOnceAndReplaceAllReplacesInTheCellBeingEdited()
        Dim folder = EventCodeJobTests.NewFolder()
        ' The event code appends 前 before a sort and 后 after it to Vars("排序").
        Dim path = EventCodeJobTests.WriteProject(folder, New Dictionary(Of String, String) From {
            {"BeforeSort", "Vars(""排序"") = Vars(""排序"") & ""前"""},
            {"AfterSort", "Vars(""排序"") = Vars(""排序"") & ""后"""}})
        Dim messages As New List(Of String)
        Try
            Using form = EventCodeJobTests.OpenMainForm(path, messages)
                ' Setting the view's Sort once must run each event exactly once, in that order,
                ' giving 前后.
                GlobalProperties.Tables("订单").View.Sort = "数量"
                Assert.Equal("前后", GlobalProperties.Vars("排序"))
                form.Grid.CurrentCell = form.Grid.Rows(0).Cells("产品")
                ' An editor is open on row 0's 产品 when 替换 is used, so Replace All must reach the
                ' cell being edited.
                form.Grid.BeginEdit(True)
                MainWindowTests.RibbonButton(form, "替换").PerformClick()
                Dim replace = Application.OpenForms.OfType(Of frmFindReplace).Single()
                replace.ColList.SelectedIndex = 0
                replace.ContentFind.Text = "PD"
                replace.ContentReplace.Text = "QQ"
                replace.cmdReplaceAll.PerformClick()
                replace.Close()
                ' EndEdit commits the editor, and the assertion shows this did not bring back the
                ' text the editor held before the replace.
                form.Grid.EndEdit()
                ' Sorting the names descending compares them regardless of row order.
                Assert.Equal({"QQ02", "QQ01"}, GlobalProperties.DataTables("订单").BaseTable.Rows.Cast(Of System.Data.DataRow).Select(Function(r) CStr(r("产品"))).OrderByDescending(Function(n) n).ToArray())
            End Using
            ' No message may be collected while the project is open.
            Assert.Empty(messages)
        Finally
            Directory.Delete(folder, True)
        End Try
    End Sub

    <Fact>
    Public Sub AValueLeftWithTabInItsRowIsUsedByAHeaderClickAnAscendingSortAndAFilter()
        Dim path = WriteOrders()
        Try
            Using form = MainWindowTests.OpenMainForm(path)
                Dim grid = form.Grid
                ' Gadget's Qty 0 is left with Tab, so its row stays current while the value is
                ' used.
                TypeInto(grid, 1, "Qty", "0", Keys.Tab)
                ' The header sort already places Gadget first with Qty 0.
                ClickCell(grid, -1, "Qty")
                Assert.Equal({"Gadget 0", "Widget 1", "Widget 3", "Sprocket 12"}, ExtendTableJobTests.Shown(grid, "Product", "Qty"))
                Assert.InRange(grid.CurrentCellAddress.Y, 0, 3)
                ' After the sort row 2 is Widget/Ann with Qty 3, set to 30 and left with Tab.
                TypeInto(grid, 2, "Qty", "30", Keys.Tab)
                grid.CurrentCell = grid.Rows(2).Cells("Qty")
                ' 升序 puts Widget 30 last, again using the value just left.
                MainWindowTests.RibbonButton(form, "升序").PerformClick()
                Assert.Equal({"Gadget 0", "Widget 1", "Sprocket 12", "Widget 30"}, ExtendTableJobTests.Shown(grid, "Product", "Qty"))
                Assert.InRange(grid.CurrentCellAddress.Y, 0, 3)
                ' Row 0 is Gadget, and its Customer becomes Ann.
                TypeInto(grid, 0, "Customer", "Ann", Keys.Tab)
                ' FilterAnn reads row 0's Customer, now Ann, and Gadget must appear in the
                ' filtered rows.
                FilterAnn(form)
                Assert.Equal({"Gadget Ann", "Sprocket Ann", "Widget Ann"}, ExtendTableJobTests.Shown(grid, "Product", "Customer"))
                Assert.InRange(grid.CurrentCellAddress.Y, 0, 2)
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub UndoAndRedoOfAValueLeftWithTabInItsRowRedrawTheCell()
        Dim path = WriteOrders()
        Try
            Using form = MainWindowTests.OpenMainForm(path)
                Dim grid = form.Grid
                Dim drawn As String = Nothing
                ' The handler records the value last painted in row 3's Qty, which is Sprocket's
                ' 12.
                AddHandler grid.CellPainting, Sub(sender, e) If e.RowIndex = 3 AndAlso e.ColumnIndex = grid.Columns("Qty").Index Then drawn = Convert.ToString(e.FormattedValue)
                ' Tab leaves 14 in the cell while the row stays current.
                TypeInto(grid, 3, "Qty", "14", Keys.Tab)
                For Each caption In {"撤销", "重做"}
                    ' Pending paints are drained and drawn is cleared, so only a repaint after
                    ' this click can set it.
                    Application.DoEvents()
                    drawn = Nothing
                    MainWindowTests.RibbonButton(form, caption).PerformClick()
                    Application.DoEvents()
                    ' Undo must repaint 12, and redo must repaint 14.
                    Assert.Equal(If(caption = "撤销", "12", "14"), drawn)
                Next
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub
End Class
