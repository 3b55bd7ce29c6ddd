Option Compare Text
Imports System.ComponentModel

Namespace WinForm
    Partial Public Class Form

        '窗口所属的表
        Private _tableName As String
        '所属表的视图: 当前行改变时控件显示新的当前行
        Private WithEvents _view As RelatedDataView
        '作为独立窗口或对话框时承载窗口板的窗体
        Private _host As System.Windows.Forms.Form
        '停靠时所在的停靠区域
        Private _dock As C1DockArea
        '停靠在区域中的控件: 窗口板, 或带标题栏时包着它的面板
        Private _docked As Control
        '停靠时所在的主窗口页面
        Private _mainPage As C1MainPage
        '作为下拉窗口打开时的下拉框
        Private _dropDownBox As Control
        '正在键入的输入框: 键入的文字离开时才写入行
        Private _typing As Control
        '打印窗口时不打印的控件（允许打印为否）
        Private _notPrinted As New List(Of Control)
        '复选列表的值中分隔各项的符号
        Private _separators As New Dictionary(Of Control, Char)
        '窗口的图标、是否显示图标、是否在最顶层
        Private _icon As String
        Private _showIcon As Boolean
        Private _topMost As Boolean

        ''' <summary>
        ''' 按窗口设计建立窗口: 设计的控件放在窗口板中, 绑定了列的控件记在 _bindingMap 中
        ''' </summary>
        Friend Sub New(ByVal row As System.Data.DataRow)
            ' CStr throws on DBNull, so the design row must hold both a Name and a TableName.
            _mmName = CStr(row("Name"))
            _tableName = CStr(row("TableName"))
            ' The map must exist before the control loop below, because Bind records bound
            ' controls in it.
            _bindingMap = New Dictionary(Of Control, String)
            Pane = New FormPanel With {.Name = _mmName}
            ' The design form is used only to read the saved design; its controls are moved out
            ' below before it is disposed at End Using.
            Using design As New frmChild
                design.OpenDesign(row)
                Dim sheet As FormProperty = design.MyFormProperty
                ' When the design has no caption text, the window name is used as the caption.
                _caption = If(String.IsNullOrEmpty(sheet.Text), _mmName, sheet.Text)
                _formStyle = sheet.FormStyle
                _autoOpen = sheet.AutoOpen
                ' Show reads _isModal to decide between ShowDialog and a plain Show.
                _isModal = (_formStyle = FormStyleEnum.模式)
                _dockArea = sheet.DockArea
                _startPosition = sheet.StartPosition
                _formLeft = sheet.Left
                _formTop = sheet.Top
                _maximizeBox = sheet.MaximizeBox
                _minimizeBox = sheet.MinimizeBox
                _controlBox = sheet.ControlBox
                _allowResize = sheet.AllowResize
                _showDockCaption = sheet.ShowDockCaption
                _showCloseButton = sheet.ShowCloseButton
                _autoHide = sheet.AutoHide
                _icon = sheet.ImageFile
                _showIcon = sheet.ShowIcon
                _topMost = sheet.TopMost
                ' An interval of 0 marks the timer as off, and Show starts a timer only for a
                ' positive interval.
                _timerInterval = If(sheet.TimerEnabled, sheet.TimerInterval, 0)
                If sheet.TimerTick IsNot Nothing Then _timerCode = sheet.TimerTick.ToString
                _page = sheet.Page
                '窗口板的背景颜色、背景图片及其布局、自动滚动和扩展尺寸
                Pane.BackColor = sheet.BackColor
                If Not String.IsNullOrEmpty(sheet.BackGroundImageFile) Then Pane.BackgroundImage = Globals.Images(sheet.BackGroundImageFile)
                Pane.BackgroundImageLayout = sheet.BackgroundImageLayout
                Pane.AutoScroll = sheet.AutoScroll
                Pane.AutoScrollMinSize = sheet.ExtendSize
                ' The loop walks a copied array of the holders while their controls are moved into
                ' new containers.
                For Each h As ControlHolder In design.ListContols.ToArray
                    ' Holders placed directly on the design form move to Pane; a holder nested in
                    ' another control stays in that container.
                    Dim container As Control = If(h.Parent Is design, Pane, h.Parent)
                    ' The index is read before removal, so the released control can go back into
                    ' the same z-order slot.
                    Dim index As Integer = container.Controls.GetChildIndex(h)
                    container.Controls.Remove(h)
                    Dim c As Control = h.ReleaseChild()
                    container.Controls.Add(c)
                    '设计中后放的控件在前面
                    If container Is Pane Then c.BringToFront() Else container.Controls.SetChildIndex(c, index)
                    ' Binding and event hooking happen only after the control is in its final
                    ' container, using the property sheet the design form kept for that holder.
                    Bind(c, design.SheetOf(h))
                    HookEvents(c)
                Next
                '最顶层、最底层的控件在其容器中最前、最后
                For Each sheet2 As ControlPropertyBase In design.ListContols.Select(Function(h) design.SheetOf(h)).OfType(Of ControlPropertyBase)()
                    If sheet2.TopMost Then sheet2.Control.BringToFront()
                    If sheet2.BackMost Then sheet2.Control.SendToBack()
                Next
                ' A width or height of 0 or less means automatic: with width 0 and controls ending
                ' at x=300 and x=450, the width becomes 460 (largest right edge plus 10). Only
                ' Pane's direct children are measured.
                Dim size As New Size(sheet.Width, sheet.Height)
                For Each c As Control In Pane.Controls
                    If sheet.Width <= 0 Then size.Width = Math.Max(size.Width, c.Right + 10)
                    If sheet.Height <= 0 Then size.Height = Math.Max(size.Height, c.Bottom + 10)
                Next
                Pane.Size = size
            End Using
        End Sub

        ''' <summary>
        ''' 控件绑定到表单中设置的列: 控件的值改变或验证后写入当前行
        ''' </summary>
        Private Sub Bind(ByVal c As Control, ByVal sheet As PropertyBase)
            ' Settings are read by name, because each control has a different sheet type; a name
            ' the sheet lacks gives Nothing, and the step that needs it is skipped.
            Dim props As PropertyDescriptorCollection = TypeDescriptor.GetProperties(sheet)
            ' Controls recorded here are left out by DrawControl when the window is printed.
            If props("Printable") IsNot Nothing AndAlso Not CBool(props("Printable").GetValue(sheet)) Then _notPrinted.Add(c)
            '自定义项目, 以 | 分隔; 设了数据表时再加上该表(按过滤条件)各行显示列的值
            Dim list As PropertyDescriptor = props("ComboList")
            Dim items As String = If(list Is Nothing, Nothing, TryCast(list.GetValue(sheet), String))
            Dim values As New List(Of String)
            If Not String.IsNullOrEmpty(items) Then values.AddRange(items.Split("|"c))
            Dim source As PropertyDescriptor = props("DataSource")
            ' DataSource is used only when the sheet also has a ComboList property.
            Dim sourceTable As String = If(list Is Nothing OrElse source Is Nothing, Nothing, TryCast(source.GetValue(sheet), String))
            If Not String.IsNullOrEmpty(sourceTable) AndAlso FriendProperties.DbDataset.Tables.Contains(sourceTable) Then
                Dim member As String = CStr(props("DisplayMember").GetValue(sheet))
                ' When no display column is set, ValueMember is used; if both are empty, no table
                ' values are added.
                If String.IsNullOrEmpty(member) Then member = CStr(props("ValueMember").GetValue(sheet))
                ' DataFilter goes to DataTable.Select, so it uses DataTable expression syntax, and
                ' an empty filter selects every row.
                Dim rows As DataRow() = FriendProperties.DbDataset.Tables(sourceTable).Select(CStr(props("DataFilter").GetValue(sheet)))
                ' Duplicates are removed only among table values: ComboList "A|B" with table
                ' values X, X, Y gives A, B, X, Y.
                If Not String.IsNullOrEmpty(member) Then values.AddRange(rows.Select(Function(r) Convert.ToString(r(member))).Distinct())
            End If
            If values.Count > 0 Then
                ' Only combo boxes, checked combo boxes and list boxes receive the list; other
                ' controls ignore it.
                If TypeOf c Is CustomComboBox Then CType(c, CustomComboBox).Items.AddRange(values.ToArray)
                If TypeOf c Is CustomCheckedComboBox Then CType(c, CustomCheckedComboBox).Items.AddRange(values.ToArray)
                If TypeOf c Is ListBox Then CType(c, ListBox).Items.AddRange(values.ToArray)
            End If
            '记录表格显示窗口的表的记录, 表格显示其绑定表的记录
            If TypeOf c Is CustomRecordGrid Then CType(c, CustomRecordGrid).Table = _tableName
            Dim dropForm As PropertyDescriptor = props("DropFormName")
            If TypeOf c Is CustomDropDownBox AndAlso dropForm IsNot Nothing Then CType(c, CustomDropDownBox).DropFormName = TryCast(dropForm.GetValue(sheet), String)
            Dim bound As PropertyDescriptor = props("RelationTable")
            If TypeOf c Is CustomTable AndAlso bound IsNot Nothing Then CType(c, CustomTable).Table = TryCast(bound.GetValue(sheet), String)
            Dim pd As PropertyDescriptor = props("BindingField")
            Dim field As String = If(pd Is Nothing, Nothing, TryCast(pd.GetValue(sheet), String))
            ' Controls without a bound column end here: they get no write handlers and are not in
            ' _bindingMap, so LoadDataRow never fills them.
            If String.IsNullOrEmpty(field) Then Exit Sub
            ' The map entry is written before the viewer check, so picture and file managers are
            ' still refreshed in LoadDataRow.
            _bindingMap(c) = field
            '图片管理器和文件管理器自己改变行中的附件, 不写回文字
            If TypeOf c Is PictureViewer OrElse TypeOf c Is FileManager Then Exit Sub
            ' Check boxes, radio buttons and sliders write on every change, while text-like
            ' controls use the typing tracking in the Else branch.
            If TypeOf c Is CheckBox Then
                AddHandler CType(c, CheckBox).CheckedChanged, AddressOf Control_ValueChanged
            ElseIf TypeOf c Is RadioButton Then
                AddHandler CType(c, RadioButton).CheckedChanged, AddressOf Control_ValueChanged
            ElseIf TypeOf c Is TrackBar Then
                AddHandler CType(c, TrackBar).ValueChanged, AddressOf Control_ValueChanged
            ElseIf TypeOf c Is CheckedListBox Then
                ' LoadDataRow and WriteValue look up _separators for every bound CheckedListBox,
                ' so the entry must be set here.
                _separators(c) = CChar(props("Separator").GetValue(sheet))
                'ItemCheck 在勾选改变之前发生: 改变之后再写入
                AddHandler CType(c, CheckedListBox).ItemCheck, Sub(sender As Object, e As ItemCheckEventArgs)
                                                                    ' BeginInvoke defers the write until after the check
                                                                    ' state has changed; before the handle exists,
                                                                    ' nothing is queued.
                                                                    If c.IsHandleCreated Then c.BeginInvoke(New EventHandler(AddressOf Control_ValueChanged), c, EventArgs.Empty)
                                                                End Sub
            ElseIf TypeOf c Is ListBox Then
                ' Only list boxes that are not CheckedListBox reach this branch, because that
                ' subclass is caught by the branch above.
                AddHandler CType(c, ListBox).SelectedIndexChanged, AddressOf Control_ValueChanged
            Else
                ' A key press marks the control as being typed into, so Control_TextChanged holds
                ' the text back until Validated; text set from code without keys is written at
                ' once.
                AddHandler c.KeyDown, AddressOf Control_Typed
                AddHandler c.KeyPress, AddressOf Control_Typed
                AddHandler c.TextChanged, AddressOf Control_TextChanged
            End If
            ' Every bound control that writes back also writes when it is left, so leaving a
            ' control always attempts a final write.
            AddHandler c.Validated, AddressOf Control_Validated
        End Sub

        ''' <summary>
        ''' 窗口名称
        ''' </summary>
        Public ReadOnly Property Name() As String
            Get
                Return _mmName
            End Get
        End Property

        ''' <summary>
        ''' 打开项目时是否自动打开此窗口
        ''' </summary>
        Friend ReadOnly Property AutoOpen() As Boolean
            Get
                Return _autoOpen
            End Get
        End Property

        ''' <summary>
        ''' 窗口是否已打开
        ''' </summary>
        Public ReadOnly Property Opened() As Boolean
            Get
                ' Both fields are cleared on close: _host in Host_FormClosed and _dock in Close.
                Return _host IsNot Nothing OrElse _dock IsNot Nothing
            End Get
        End Property

        ''' <summary>
        ''' 窗口中的控件（按名称）
        ''' </summary>
        Public ReadOnly Property Controls(ByVal name As String) As Control
            Get
                ' The search includes nested containers; with several matches the first one found
                ' is returned, and an unknown name gives Nothing.
                Dim found As Control() = Pane.Controls.Find(name, True)
                Return If(found.Length = 0, Nothing, found(0))
            End Get
        End Property

        ''' <summary>
        ''' 打开窗口: 按窗口类型作为对话框（模式）、停靠在主窗口中本表页面的停靠区域（停靠），或作为独立窗口打开；
        ''' 控件显示表的当前行; 启用计时器时计时器开始计时
        ''' </summary>
        Public Sub Show()
            ' Showing a window that is already open only activates its host form; a docked window
            ' is left as it is.
            If Opened Then
                If _host IsNot Nothing Then _host.Activate()
                Exit Sub
            End If
            ' The view is taken again at each open and dropped in Closed, so a closed window does
            ' not follow the current row.
            Dim table As Table = GlobalProperties.Tables(_tableName)
            _view = table.View
            ' Grids are rebound to their tables before the row loads, because Closed set their
            ' DataSource to Nothing.
            For Each g As Global.Evvivia.RecordGrid In RecordGrids(Pane)
                g.ShowTable(g.Table)
            Next
            ' Controls show the current row before AfterLoad code runs, so that code sees the
            ' loaded values.
            LoadDataRow()
            RaiseFormEvent("AfterLoad", EventArgs.Empty)
            If _timerInterval > 0 Then
                ' A new timer is made for each open and disposed in Closed. Because Timer_Tick
                ' handles Timer.Tick, assigning the field hooks the handler.
                Timer = New System.Windows.Forms.Timer With {.Interval = _timerInterval}
                Timer.Start()
            End If
            ' Docking needs a main-window tab page that shows this table; without one, a docked
            ' window opens as an independent form instead.
            Dim page As C1MainPage = MainForm.Instance.tabControl1.TabPages.OfType(Of C1MainPage).FirstOrDefault(Function(p) p.Table Is table)
            If _formStyle = FormStyleEnum.停靠 AndAlso page IsNot Nothing Then
                _mainPage = page
                _dock = page.GetDockArea(_dockArea)
                _docked = DockedPane()
                _dock.AddPane(_docked)
                ' AutoHide is applied only to side areas, never to the document area.
                If Not IsDocument() Then _dock.AutoHide = _autoHide
                If IsDocument() Then page.ShowDocument(_caption) Else page.ShowDockAreas(GlobalProperties.CurrentTable)
                Exit Sub
            End If
            ' Pane's size becomes the client size, and AllowResize chooses between a sizable and a
            ' fixed border.
            _host = New System.Windows.Forms.Form With {.Text = _caption, .ClientSize = Pane.Size, .StartPosition = _startPosition, .Location = New Point(_formLeft, _formTop), .MaximizeBox = _maximizeBox, .MinimizeBox = _minimizeBox, .ControlBox = _controlBox, .FormBorderStyle = If(_allowResize, FormBorderStyle.Sizable, FormBorderStyle.FixedSingle), .ShowInTaskbar = False, .ShowIcon = _showIcon, .TopMost = _topMost}
            Dim image As Image = If(String.IsNullOrEmpty(_icon), Nothing, Globals.Images(_icon))
            If image IsNot Nothing Then _host.Icon = Icon.FromHandle(New Bitmap(image).GetHicon())
            If _dropDownBox IsNot Nothing Then
                '下拉窗口: 无边框, 在下拉框下面, 离开它时关闭
                _host.FormBorderStyle = FormBorderStyle.None
                _host.StartPosition = FormStartPosition.Manual
                _host.Location = _dropDownBox.PointToScreen(New Point(0, _dropDownBox.Height))
                AddHandler _host.Deactivate, Sub(sender As Object, e As EventArgs) CType(sender, System.Windows.Forms.Form).Close()
            End If
            ' Pane fills the host, so resizing the host also resizes the panel.
            Pane.Dock = DockStyle.Fill
            _host.Controls.Add(Pane)
            ' BeforeClose gets the FormClosingEventArgs itself, so event code can keep the window
            ' open by setting Cancel.
            AddHandler _host.FormClosing, Sub(sender As Object, e As FormClosingEventArgs) RaiseFormEvent("BeforeClose", e)
            AddHandler _host.FormClosed, AddressOf Host_FormClosed
            If _isModal Then
                ' A local copy is needed because Host_FormClosed sets _host to Nothing while
                ' ShowDialog is still running, so disposing through the field would find Nothing.
                Dim host As System.Windows.Forms.Form = _host
                host.ShowDialog(MainForm.Instance)
                host.Dispose()
            Else
                ' A non-modal window is owned by the main window, and Show returns at once.
                _host.Show(MainForm.Instance)
            End If
        End Sub

        ''' <summary>
        ''' 关闭窗口
        ''' </summary>
        Public Sub Close()
            ' A hosted window closes through its form, whose handlers run BeforeClose and the
            ' cleanup; for a docked window those same steps are done here by hand.
            If _host IsNot Nothing Then
                _host.Close()
            ElseIf _dock IsNot Nothing Then
                Dim e As New CancelEventArgs
                RaiseFormEvent("BeforeClose", e)
                ' BeforeClose code can set Cancel to keep the window docked.
                If e.Cancel Then Exit Sub
                _dock.RemovePane(_docked)
                ' When a caption holder was used, Pane is taken out of it, so the next DockedPane
                ' call can put Pane into a new holder.
                If _docked IsNot Pane Then _docked.Controls.Remove(Pane)
                ' _dock is cleared before Closed runs, so Opened is already False for AfterClose
                ' code.
                _dock = Nothing
                If IsDocument() Then _mainPage.CloseDocument()
                Closed()
            End If
        End Sub

        ''' <summary>
        ''' 停靠的控件: 显示标题或允许关闭时, 窗口板上面加一个标题栏（窗口标题, 关闭按钮）
        ''' </summary>
        Private Function DockedPane() As Control
            If Not _showDockCaption AndAlso Not _showCloseButton Then Return Pane
            ' The holder is 20 pixels taller than Pane to make room for the bar: a 400×300 Pane
            ' gives a 400×320 holder.
            Dim holder As New Panel With {.Name = _mmName, .Size = New Size(Pane.Width, Pane.Height + 20)}
            Dim bar As New Panel With {.Name = "CaptionBar", .Dock = DockStyle.Top, .Height = 20, .BackColor = SystemColors.ActiveCaption}
            If _showDockCaption Then bar.Controls.Add(New Label With {.Name = "Caption", .Text = _caption, .Dock = DockStyle.Fill, .ForeColor = SystemColors.ActiveCaptionText, .TextAlign = ContentAlignment.MiddleLeft})
            If _showCloseButton Then
                Dim closeButton As New Button With {.Name = "CloseButton", .Text = "×", .Dock = DockStyle.Right, .Width = 20, .FlatStyle = FlatStyle.Flat}
                AddHandler closeButton.Click, Sub(sender As Object, e As EventArgs) Close()
                bar.Controls.Add(closeButton)
            End If
            Pane.Dock = DockStyle.Fill
            holder.Controls.Add(Pane)
            ' The bar is added last, so it sits behind Pane in z-order and is docked first, taking
            ' the top 20 pixels before Pane fills the rest.
            holder.Controls.Add(bar)
            Return holder
        End Function

        ''' <summary>
        ''' 停靠在文档区域（停靠区域为文档或默认）
        ''' </summary>
        Private Function IsDocument() As Boolean
            Return _dockArea = DockAreaEnum.Document OrElse _dockArea = DockAreaEnum.Default
        End Function

        ''' <summary>
        ''' 作为下拉框的下拉窗口打开（DropDownOpening、DropDownOpened, 关闭后 DropDownClosed）
        ''' </summary>
        Friend Sub DropDown(ByVal box As Control)
            ' A window that is already open ignores the request and raises no drop-down events.
            If Opened Then Exit Sub
            RaiseFormEvent("DropDownOpening", EventArgs.Empty)
            ' The box must be set before Show, which reads it to open a borderless form just below
            ' the box.
            _dropDownBox = box
            Show()
            ' For a modal window, Show returns only after the window closes, so DropDownOpened
            ' then runs after DropDownClosed.
            RaiseFormEvent("DropDownOpened", EventArgs.Empty)
        End Sub

        Private Sub Host_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs)
            ' Pane is taken out before the host is disposed, so the panel and its controls survive
            ' for the next Show.
            _host.Controls.Remove(Pane)
            _host = Nothing
            Closed()
            If _dropDownBox Is Nothing Then Exit Sub
            ' The box is cleared before DropDownClosed runs, so a later plain Show opens an
            ' ordinary window.
            _dropDownBox = Nothing
            RaiseFormEvent("DropDownClosed", EventArgs.Empty)
        End Sub

        ''' <summary>
        ''' 关闭后: 停止计时, 不再跟随表的当前行 (记录表格不再绑定表的视图, 打开时再绑定)
        ''' </summary>
        Private Sub Closed()
            ' Clearing the field makes the next Show create a fresh timer.
            If Timer IsNot Nothing Then
                Timer.Dispose()
                Timer = Nothing
            End If
            For Each g As Global.Evvivia.RecordGrid In RecordGrids(Pane)
                '先回到第一列: Mono 去掉列时不收回向右的滚动, 重绘时找已去掉的列
                If g.CurrentCell IsNot Nothing Then g.CurrentCell = g(g.Columns.Cast(Of DataGridViewColumn).First(Function(c) c.Visible).Index, g.CurrentCell.RowIndex)
                '表格先结束编辑并离开单元格：在新行中开始而未输入的行不加入（Mono 去掉列表时自行结束编辑，会加入它）
                g.EndEdit()
                g.CurrentCell = Nothing
                ' With DataSource detached, grids stop following the table until Show rebinds
                ' them.
                g.DataSource = Nothing
            Next
            ' Setting the WithEvents field to Nothing unhooks its handlers, so CurrentChanged and
            ' ListChanged no longer reach a closed window.
            _view = Nothing
            _dataRow = Nothing
            ' AfterClose runs last, after the timer and the bindings have been released.
            RaiseFormEvent("AfterClose", EventArgs.Empty)
        End Sub

        ''' <summary>
        ''' 控件中的记录表格, 连同子表页面中的
        ''' </summary>
        Private Shared Function RecordGrids(ByVal parent As Control) As IEnumerable(Of Global.Evvivia.RecordGrid)
            ' The search is recursive: direct grids come first, then grids in every nested child.
            ' ToArray fixes the result, so callers' loops do not depend on later changes to the
            ' control tree.
            Return parent.Controls.OfType(Of Global.Evvivia.RecordGrid)().Concat(parent.Controls.Cast(Of Control).SelectMany(Function(c) RecordGrids(c))).ToArray
        End Function

        ''' <summary>
        ''' 打印窗口: 按窗口的页面设置（纸张、方向、边距）把窗口板画在一页上（大于页面时缩小）, 送往默认打印机;
        ''' fileName 不为空或没有安装打印机时存为PNG文件（每英寸100点; 为空时是项目文件夹中的“窗口名.png”）
        ''' </summary>
        Public Sub Print(Optional ByVal fileName As String = "")
            ' Without page settings, a default PrintPageProperty supplies paper, orientation and
            ' margins.
            Dim page As PrintPageProperty = If(_page, New PrintPageProperty)
            ' Math.Max keeps the bitmap at least 1×1, because a Bitmap cannot have a zero width or
            ' height.
            Using image As New Bitmap(Math.Max(1, Pane.Width), Math.Max(1, Pane.Height))
                DrawControl(Pane, image, Point.Empty)
                ' The printer is used only when no file name is given and a printer is installed;
                ' otherwise the code falls through to the PNG path below.
                If fileName = "" AndAlso GlobalProperties.InstalledPrinters.Count > 0 Then
                    Using doc As New System.Drawing.Printing.PrintDocument
                        doc.DefaultPageSettings.Landscape = page.Landscape
                        doc.DefaultPageSettings.Margins = page.Margins
                        doc.DefaultPageSettings.PaperSize = page.PaperSize
                        ' HasMorePages is never set, so exactly one page prints, holding the whole
                        ' image.
                        AddHandler doc.PrintPage, Sub(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs) DrawPage(e.Graphics, image, e.MarginBounds)
                        doc.Print()
                    End Using
                    Exit Sub
                End If
                ' Paper sizes are in hundredths of an inch, so at 100 dots per inch each unit is
                ' one pixel: 8.5×11 inch paper, 850×1100 units, becomes an 850×1100 bitmap.
                Dim size As New Size(page.PaperSize.Width, page.PaperSize.Height)
                ' For landscape, width and height are swapped.
                If page.Landscape Then size = New Size(size.Height, size.Width)
                Dim m As System.Drawing.Printing.Margins = page.Margins
                Using sheet As New Bitmap(size.Width, size.Height)
                    sheet.SetResolution(100, 100)
                    Using g As Graphics = Graphics.FromImage(sheet)
                        g.Clear(Color.White)
                        ' The drawing area is the sheet minus its margins, as MarginBounds is on a
                        ' printer: 850 wide with 100 left and 100 right leaves 650.
                        DrawPage(g, image, New Rectangle(m.Left, m.Top, size.Width - m.Left - m.Right, size.Height - m.Top - m.Bottom))
                    End Using
                    sheet.Save(If(fileName <> "", fileName, IO.Path.Combine(GlobalProperties.ProjectPath, _mmName & ".png")), System.Drawing.Imaging.ImageFormat.Png)
                End Using
            End Using
        End Sub

        ''' <summary>
        ''' 画控件, 再在它上面画其中的控件（后面的先画; 不打印的控件不画）
        ''' </summary>
        Private Sub DrawControl(ByVal c As Control, ByVal image As Bitmap, ByVal location As Point)
            ' Zero-sized controls, together with their children, are skipped because their bitmap
            ' cannot be created.
            If c.Width <= 0 OrElse c.Height <= 0 Then Exit Sub
            Using part As New Bitmap(c.Width, c.Height)
                ' DrawToBitmap renders the control itself; its children are then drawn over it one
                ' by one, so controls that must not print can be left out.
                c.DrawToBitmap(part, New Rectangle(Point.Empty, c.Size))
                Using g As Graphics = Graphics.FromImage(image)
                    g.DrawImage(part, location)
                End Using
            End Using
            ' Index 0 is frontmost in the z-order, so counting down from the last index paints
            ' back controls first and front controls over them.
            For i As Integer = c.Controls.Count - 1 To 0 Step -1
                Dim child As Control = c.Controls(i)
                ' Child locations are relative to their parent, so offsets add up: a button at
                ' (10,5) in a panel at (100,50) lands at (110,55).
                If child.Visible AndAlso Not _notPrinted.Contains(child) Then DrawControl(child, image, location + CType(child.Location, Size))
            Next
        End Sub

        Private Shared Sub DrawPage(ByVal g As Graphics, ByVal image As Image, ByVal bounds As Rectangle)
            ' The scale only shrinks and keeps the aspect ratio through the smaller ratio: a
            ' 1300-wide image in 650-wide bounds gets 0.5, while a smaller image stays at 1.
            Dim scale As Double = Math.Min(1, Math.Min(bounds.Width / image.Width, bounds.Height / image.Height))
            g.DrawImage(image, New Rectangle(bounds.Location, New Size(CInt(image.Width * scale), CInt(image.Height * scale))))
        End Sub

        ''' <summary>
        ''' 控件显示表的当前行
        ''' </summary>
        Private Sub LoadDataRow()
            '离开到另一窗口时输入框没有 Validated: 键入的文字在表格移到另一行之后才写入它显示的行, 控件到那时仍显示这一行
            If _typing IsNot Nothing AndAlso _isDataRowLoaded AndAlso _dataRow IsNot Nothing AndAlso _dataRow.RowState <> DataRowState.Deleted AndAlso _dataRow.RowState <> DataRowState.Detached Then
                ' Instead of loading the new row now, the pending text is written by a deferred
                ' WriteTyped, which then loads the row; nothing is written before the first load,
                ' because _isDataRowLoaded is still False then.
                If Pane.IsHandleCreated Then Pane.BeginInvoke(New MethodInvoker(AddressOf WriteTyped))
                Exit Sub
            End If
            ' Any pending typing not handled above is dropped here.
            _typing = Nothing
            ' An empty view gives no row view and therefore no row; every control then shows
            ' DBNull.
            Dim current As System.Data.DataRowView = TryCast(_view.Current, System.Data.DataRowView)
            _dataRow = If(current Is Nothing, Nothing, current.Row)
            ' While controls are filled, the flag is False, so the change events raised by setting
            ' their values are ignored by Control_ValueChanged and are not written back.
            _isDataRowLoaded = False
            For Each item As KeyValuePair(Of Control, String) In _bindingMap
                Dim value As Object = DBNull.Value
                ' A bound column that the table lacks also shows as empty.
                If _dataRow IsNot Nothing AndAlso _dataRow.Table.Columns.Contains(item.Value) Then value = _dataRow(item.Value)
                If TypeOf item.Key Is CheckBox Then
                    ' Only a true Boolean checks the control; DBNull and any other type leave it
                    ' unchecked.
                    CType(item.Key, CheckBox).Checked = (TypeOf value Is Boolean AndAlso CBool(value))
                ElseIf TypeOf item.Key Is RadioButton Then
                    CType(item.Key, RadioButton).Checked = (TypeOf value Is Boolean AndAlso CBool(value))
                ElseIf TypeOf item.Key Is TrackBar Then
                    Dim bar As TrackBar = CType(item.Key, TrackBar)
                    ' The value is clamped to the range: 150 with Maximum 100 shows 100, and a
                    ' non-numeric value shows Minimum.
                    bar.Value = Math.Min(bar.Maximum, Math.Max(bar.Minimum, If(IsNumeric(value), CInt(value), bar.Minimum)))
                ElseIf TypeOf item.Key Is ProgressBar Then
                    Dim bar As ProgressBar = CType(item.Key, ProgressBar)
                    bar.Value = Math.Min(bar.Maximum, Math.Max(bar.Minimum, If(IsNumeric(value), CInt(value), bar.Minimum)))
                ElseIf TypeOf item.Key Is CheckedListBox Then
                    '勾选值中以分隔符分隔的各项
                    Dim list As CheckedListBox = CType(item.Key, CheckedListBox)
                    ' "A;B" with separator ";" checks the items whose text is A or B; DBNull gives
                    ' "", which checks only an item with empty text.
                    Dim values As String() = Convert.ToString(value).Split(_separators(item.Key))
                    For i As Integer = 0 To list.Items.Count - 1
                        list.SetItemChecked(i, values.Contains(list.GetItemText(list.Items(i))))
                    Next
                ElseIf TypeOf item.Key Is ListBox Then
                    Dim list As ListBox = CType(item.Key, ListBox)
                    list.SelectedIndex = list.FindStringExact(Convert.ToString(value))
                ElseIf TypeOf item.Key Is CustomPictureBox Then
                    '图片框显示列中的第一个附件
                    Dim files As List(Of String) = GlobalProperties.Tables(_tableName).AttachFiles(item.Value, value)
                    ' When the column has no attachments, the picture box is cleared.
                    CType(item.Key, CustomPictureBox).ImageFile = If(files.Count = 0, Nothing, GlobalProperties.Tables(_tableName).FetchAttachFile(item.Value, files(0)))
                ElseIf TypeOf item.Key Is C1.Win.C1Input.C1TextBox Then
                    ' The C1TextBox gets the raw value rather than text, so a typed value such as
                    ' a date or number keeps its type.
                    CType(item.Key, C1.Win.C1Input.C1TextBox).Value = value
                ElseIf TypeOf item.Key Is PictureViewer Then
                    '图片管理器和文件管理器列出当前行中该列的附件
                    If _dataRow IsNot Nothing Then CType(item.Key, PictureViewer).Bind(GlobalProperties.Tables(_tableName), item.Value)
                ElseIf TypeOf item.Key Is FileManager Then
                    ' With no current row, the viewers are not rebound.
                    If _dataRow IsNot Nothing Then CType(item.Key, FileManager).Bind(GlobalProperties.Tables(_tableName), item.Value)
                ElseIf TypeOf item.Key Is CustomBarCode Then
                    '条码控件绑定的是条码内容
                    CType(item.Key, CustomBarCode).Code = Convert.ToString(value)
                Else
                    item.Key.Text = Convert.ToString(value)
                End If
            Next
            ' Writes are allowed again only after every control has been filled.
            _isDataRowLoaded = True
        End Sub

        ''' <summary>
        ''' 键入的文字写入控件显示的行, 再显示当前行; 行在排序中移动时, 当前行仍是表格所在的行
        ''' </summary>
        Private Sub WriteTyped()
            ' Because this runs deferred, the window may have closed (_view is Nothing) or the
            ' typing may have ended in the meantime.
            If _typing Is Nothing OrElse _view Is Nothing Then Exit Sub
            ' The current row is read before writing, because the write can move rows within a
            ' sorted view.
            Dim current As System.Data.DataRowView = TryCast(_view.Current, System.Data.DataRowView)
            ' The text goes into _dataRow, the row the control still shows, not into the new
            ' current row.
            If _dataRow.RowState <> DataRowState.Deleted AndAlso _dataRow.RowState <> DataRowState.Detached Then WriteValue(_typing)
            _typing = Nothing
            Dim index As Integer = If(current Is Nothing, -1, IndexOfRow(current.Row))
            ' Setting Position raises CurrentChanged, which loads the row; when the position is
            ' already right, LoadDataRow is called directly.
            If index >= 0 AndAlso index <> _view.Position Then _view.Position = index Else LoadDataRow()
        End Sub

        ''' <summary>
        ''' 行在视图中的位置, 不在其中时为 -1
        ''' </summary>
        Private Function IndexOfRow(ByVal row As DataRow) As Integer
            ' The row is found by reference comparison with a linear scan of the whole view.
            Return _view.Cast(Of System.Data.DataRowView).ToList().FindIndex(Function(v) v.Row Is row)
        End Function

        Private Sub _view_CurrentChanged(ByVal sender As Object, ByVal e As EventArgs) Handles _view.CurrentChanged
            LoadDataRow()
        End Sub

        ''' <summary>
        ''' 当前行的值在别处（主表格、记录表格）改变时控件重新显示它
        ''' </summary>
        Private Sub _view_ListChanged(ByVal sender As Object, ByVal e As ComponentModel.ListChangedEventArgs) Handles _view.ListChanged
            '行在排序中移动而列表的位置不变时, 当前行是另一行
            Dim current As System.Data.DataRowView = TryCast(_view.Current, System.Data.DataRowView)
            ' A move can leave the same position holding a different row; the controls then switch
            ' to the row now current.
            If e.ListChangedType = ComponentModel.ListChangedType.ItemMoved AndAlso _isDataRowLoaded AndAlso (current Is Nothing OrElse current.Row IsNot _dataRow) Then LoadDataRow()
            ' Only an ItemChanged with an index inside the view goes on. While WriteValue assigns,
            ' the flag is False, so the event caused by this window's own write is ignored.
            If e.ListChangedType <> ComponentModel.ListChangedType.ItemChanged OrElse Not _isDataRowLoaded OrElse _dataRow Is Nothing OrElse e.NewIndex < 0 OrElse e.NewIndex >= _view.Count Then Exit Sub
            ' Changes to other rows do not reload the controls, so values on screen are replaced
            ' only when the row they show has changed.
            If CType(_view(e.NewIndex), System.Data.DataRowView).Row Is _dataRow Then LoadDataRow()
        End Sub

        ''' <summary>
        ''' 键入输入框: 其文字离开时才写入
        ''' </summary>
        Private Sub Control_Typed(ByVal sender As Object, ByVal e As EventArgs)
            ' Any key down or key press marks the control; the mark is cleared by Validated, or
            ' once LoadDataRow or WriteTyped deals with it.
            _typing = CType(sender, Control)
        End Sub

        ''' <summary>
        ''' 输入框的文字改变时写入行; 键入中的文字（如输入到一半的数或日期）不写入
        ''' </summary>
        Private Sub Control_TextChanged(ByVal sender As Object, ByVal e As EventArgs)
            ' Text set from code, as LoadDataRow does, reaches Control_ValueChanged, which ignores
            ' it while a load is in progress.
            If sender IsNot _typing Then Control_ValueChanged(sender, e)
        End Sub

        ''' <summary>
        ''' 离开控件时写入其值（键入的文字）
        ''' </summary>
        Private Sub Control_Validated(ByVal sender As Object, ByVal e As EventArgs)
            ' The mark is cleared before writing, so later text changes in this control are
            ' written at once again.
            If sender Is _typing Then _typing = Nothing
            Control_ValueChanged(sender, e)
        End Sub

        ''' <summary>
        ''' 控件的值写入当前行（行在排序中移动时仍是当前行）; 不能转换为列的类型或表的规则拒绝的值不写入, 控件重新显示行中的值
        ''' </summary>
        Private Sub Control_ValueChanged(ByVal sender As Object, ByVal e As EventArgs)
            ' When WriteValue returns False (value unchanged, no such column, or a display-only
            ' control), no repositioning is done.
            If Not _isDataRowLoaded OrElse _dataRow Is Nothing OrElse Not WriteValue(CType(sender, Control)) Then Exit Sub
            '值使行在排序中移动时, 当前行随它到新的位置
            Dim current As System.Data.DataRowView = TryCast(_view.Current, System.Data.DataRowView)
            ' If the view's current item is still this row, its position is kept; otherwise the
            ' row is searched for at its new position.
            Dim index As Integer = If(current IsNot Nothing AndAlso current.Row Is _dataRow, _view.Position, IndexOfRow(_dataRow))
            ' Moving the position reloads the controls through CurrentChanged; otherwise the
            ' current item is reset so anything bound to it re-reads it.
            If index >= 0 AndAlso index <> _view.Position Then _view.Position = index Else _view.ResetCurrentItem()
        End Sub

        ''' <summary>
        ''' 控件的值写入控件显示的行; 返回是否试着写入（值与行中的不同, 锁定时不写入）
        ''' </summary>
        Private Function WriteValue(ByVal c As Control) As Boolean
            ' The indexer returns Nothing for a column name the table does not have.
            Dim column As System.Data.DataColumn = _dataRow.Table.Columns(_bindingMap(c))
            If column Is Nothing Then Return False
            Dim value As Object
            If TypeOf c Is CheckBox Then
                value = CType(c, CheckBox).Checked
            ElseIf TypeOf c Is RadioButton Then
                value = CType(c, RadioButton).Checked
            ElseIf TypeOf c Is TrackBar Then
                value = CType(c, TrackBar).Value
            ElseIf TypeOf c Is ProgressBar OrElse TypeOf c Is CustomBarCode Then
                ' Progress bars and bar codes only display values and never write them.
                Return False
            ElseIf TypeOf c Is CheckedListBox Then
                Dim list As CheckedListBox = CType(c, CheckedListBox)
                ' With A and C checked and separator ";", the value is "A;C"; with nothing checked
                ' it is "".
                value = String.Join(_separators(c).ToString, list.CheckedItems.Cast(Of Object).Select(Function(x) list.GetItemText(x)))
            ElseIf TypeOf c Is C1.Win.C1Input.C1TextBox Then
                value = CType(c, C1.Win.C1Input.C1TextBox).Value
            Else
                value = c.Text
            End If
            ' Empty text in a non-string column becomes DBNull, so clearing a number box stores a
            ' null; in a String column, "" stays "".
            If value Is Nothing OrElse (TypeOf value Is String AndAlso CStr(value) = "" AndAlso column.DataType IsNot GetType(String)) Then value = DBNull.Value
            ' Nothing is written when the value is equal, or when the cell is null and the value
            ' is "", so leaving a text box empty does not turn a null into "".
            If Object.Equals(_dataRow(column), value) OrElse (_dataRow.IsNull(column) AndAlso Object.Equals(value, "")) Then Return False
            '锁定的表、列和行的值不写入（与表格同一规则），控件重新显示行中的值
            If GlobalProperties.Tables(_tableName).IsCellLocked(_dataRow, column.ColumnName) Then Return True
            ' The flag is False during the assignment, so the ListChanged it raises does not
            ' reload the controls in the middle of the write.
            _isDataRowLoaded = False
            Try
                ' The assignment converts the value to the column type; a conversion failure
                ' raises ArgumentException, which is ignored and leaves the old value in place.
                _dataRow(column) = value
            Catch ex As ArgumentException
            Catch ex As DataException
                '表的规则拒绝的值（如禁止重复的列中已有的值）不写入，说明原因，控件重新显示行中的值
                MessageBox.Show(ex.Message, "禁止重复")
            Finally
                ' Finally restores the flag even after an exception, so later changes are written
                ' again.
                _isDataRowLoaded = True
            End Try
            ' True is returned even when the assignment failed, so the caller still refreshes and
            ' the control shows what the row really holds.
            Return True
        End Function
    End Class
End Namespace
