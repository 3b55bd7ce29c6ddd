Option Compare Text
Imports System.Drawing.Drawing2D
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Data
Imports System.Drawing
Imports Evvivia.Const
''' <summary>
''' Child design window. It holds the form's controls, property and event objects, and undo list,
''' and it handles tab-order setting.
''' </summary>
Public Class frmChild
    Implements InterfaceTabindexHandler
    ''' <summary>
    ''' The Forms row loaded by OpenDesign. SaveDesign writes the form's Settings back into it, and
    ''' both SaveOpenDesigns and frmChild_FormClosing skip saving while it is still Nothing.
    ''' </summary>
    Public RootRow As DataRow


    Private OrigianlCursor As Boolean
    Private MovePoint As Point
    Private Recter As Rectangle
    Private CopyRect As Rectangle

    ''' <summary>
    ''' The next TabIndex that HolderClicked hands out in tab-order mode. Each click uses it and
    ''' then adds one, and btnTabOrder_CheckedChanged sets it back to 0 whenever the button toggles.
    ''' </summary>
    Private _currentTabOrder As Integer
    Private _maxTabOrder As Integer
    ''' <summary>
    ''' Every design holder placed on the form. AddHolder appends to it and RemoveHolders takes
    ''' holders out. The root holder is never added, so loops over this list never touch it.
    ''' </summary>
    Friend ListContols As List(Of ControlHolder)
    Friend PropertyObjects As Dictionary(Of String, Object)
    Friend EventsObjects As Dictionary(Of String, Object)
    ''' <summary>
    ''' Property sheets keyed by the control name given in AddHolder. SheetOf looks a sheet up by
    ''' its _Holder reference rather than by key, so a sheet is still found after its control is
    ''' renamed in the grid.
    ''' </summary>
    Friend ListConrolProperty As Dictionary(Of String, PropertyBase)
    ''' <summary>
    ''' The form-level sheet. It owns the root holder, the table name and the page setup, and the
    ''' grid shows it whenever nothing is selected.
    ''' </summary>
    Friend MyFormProperty As FormProperty
    ''' <summary>
    ''' Undo stack: the last element is the next step undone. AddUndo pushes onto it and RunStep
    ''' pops from the end.
    ''' </summary>
    Friend UndoInfo As List(Of IUndoBase)
    ''' <summary>
    ''' Selection in click order. The last entry carries the sizer and drag handles, and
    ''' Sizer.StartSizes is read by the same index order in Sizer_ResizeControl.
    ''' </summary>
    Friend SelctedLLines As List(Of ControlHolder)
    Private PropertyChangedInfo As FormPropertyChangedInfo
#Region "TabOrder"
    ''' <summary>
    ''' Write-only through the interface: callers push the value in and the form keeps it.
    ''' </summary>
    Public WriteOnly Property CurrentTabOrder() As Integer Implements InterfaceTabindexHandler.CurrentTabOrder
        Set(ByVal value As Integer)
            _currentTabOrder = value
        End Set
    End Property
   
    Public WriteOnly Property MaxTabOrder() As Integer Implements InterfaceTabindexHandler.MaxTabOrder
        Set(ByVal value As Integer)
            Me._maxTabOrder = value
        End Set
    End Property
    ''' <summary>
    ''' Start receives the form itself as well as its controls, while Stop needs only the controls.
    ''' </summary>
    Public Sub StartSetTabOrder() Implements InterfaceTabindexHandler.StartSetTabOrder
        FormFunctions.StartSetTabOrder(Me, Me.Controls)
    End Sub
    Public Sub StopSetTabOrder() Implements InterfaceTabindexHandler.StopSetTabOrder
        FormFunctions.StopSetTabOrder(Me.Controls)
    End Sub
#End Region

#Region "设计"
    ''' <summary>
    ''' 窗口的主表
    ''' </summary>
    Friend MainTable As Table

    ''' <summary>
    ''' 属性的改变由属性代码引发时为 True
    ''' </summary>
    Friend FireInProperty As Boolean

    ''' <summary>
    ''' 分区面板固定后为 True: 窗口改变大小时要重算布局
    ''' </summary>
    Friend IsFireCalculateResize As Boolean

    ''' <summary>
    ''' 窗口设计已改动
    ''' </summary>
    Friend IsChanged As Boolean

    ''' <summary>
    ''' 窗口中控件的提示
    ''' </summary>
    Friend tooltip As New ToolTip

    ''' <summary>
    ''' 窗口的设计模型
    ''' </summary>
    Friend ReadOnly Property Form() As FormModel
        Get
            ' Read through MyFormProperty on every call, so it follows whatever model that sheet
            ' currently holds.
            Return Me.MyFormProperty.Form
        End Get
    End Property

    ''' <summary>
    ''' 控件宿主的属性改变后发生
    ''' </summary>
    Friend Event HolderPropertyChanged As EventHandler

    Friend Sub FireHolderPropertyChanged()
        RaiseEvent HolderPropertyChanged(Me, EventArgs.Empty)
    End Sub
#End Region


#Region "窗口设计"
    ''' <summary>
    ''' 重做的步骤: 撤销时记下反向的步骤
    ''' </summary>
    Friend RedoInfo As New List(Of IUndoBase)

    ''' <summary>
    ''' One shared pair of handles. ShowSelection re-parents them next to the last selected holder.
    ''' WithEvents routes Sizer.ResizeControl to Sizer_ResizeControl.
    ''' </summary>
    Private WithEvents Sizer As SizerBox
    Private WithEvents Drager As DragerBox
    ''' <summary>
    ''' The move in progress. MoveSelection creates it on the first call of a drag and clears it
    ''' when done is True, so it is Nothing between drags.
    ''' </summary>
    Private _moving As MovedControlInfo

    Public Sub New()
        InitializeComponent()
        ListContols = New List(Of ControlHolder)
        PropertyObjects = New Dictionary(Of String, Object)
        EventsObjects = New Dictionary(Of String, Object)
        ListConrolProperty = New Dictionary(Of String, PropertyBase)
        UndoInfo = New List(Of IUndoBase)
        SelctedLLines = New List(Of ControlHolder)
        MyFormProperty = New FormProperty
        ' The root holder has Size.Empty, so the Height > 0 test in InsertPlace ignores it when
        ' finding the lowest control. It is added to the form's controls but never to ListContols.
        MyFormProperty.ControlHolder = New ControlHolder With {.Name = "RootHolder", .Size = Size.Empty}
        Me.Controls.Add(MyFormProperty.ControlHolder)
        ' Both handles start hidden and without a parent; ShowSelection gives them a parent and
        ' shows them once something is selected.
        Sizer = New SizerBox With {.Visible = False}
        Drager = New DragerBox With {.Visible = False}
    End Sub

    ''' <summary>
    ''' 窗口设计存放的表: Forms 每个窗口一行, FormControls 每个控件一行
    ''' </summary>
    Friend Shared Function FormsTable() As System.Data.DataTable
        Dim t As System.Data.DataTable = ProjectFunction.SystemTable("Forms")
        ' Columns are added only when missing, so a table already in the project keeps its data.
        ' Every column is a String.
        For Each name As String In New String() {"Name", "TableName", "Settings"}
            If Not t.Columns.Contains(name) Then t.Columns.Add(name, GetType(String))
        Next
        Return t
    End Function

    Friend Shared Function ControlsTable() As System.Data.DataTable
        Dim t As System.Data.DataTable = ProjectFunction.SystemTable("FormControls")
        ' Parent holds "parentName|containerIndex", or is empty for a top-level control. Bounds
        ' holds "x,y,w,h", and ControlType holds the enum's integer as text.
        For Each name As String In New String() {"Form", "Name", "Parent", "ControlType", "Bounds", "Settings"}
            If Not t.Columns.Contains(name) Then t.Columns.Add(name, GetType(String))
        Next
        Return t
    End Function

    ''' <summary>
    ''' 打开一个窗口设计: RootRow 是它在 Forms 中的行
    ''' </summary>
    Friend Sub OpenDesign(ByVal row As DataRow)
        RootRow = row
        ' The form name doubles as the window caption, and the caption is the key for this form's
        ' rows in FormControls here and in SaveDesign. Text must therefore stay equal to the row's
        ' Name.
        Me.Text = CStr(row("Name"))
        ' MainTable supplies the columns that the Insert Column menu lists.
        MainTable = GlobalProperties.Tables(CStr(row("TableName")))
        MyFormProperty.ControlHolder.DataRow = row
        MyFormProperty.TablName = CStr(row("TableName"))
        ReadSettings(MyFormProperty, row("Settings"))
        ' Copies the restored PageSetting into the Page object, the reverse of what
        ' btnPageSetup_Click does after its dialog.
        MyFormProperty.Page.Setting = MyFormProperty.PageSetting
        ' Maps holder names to holders as rows are read. A child row looks its parent up here, so
        ' a parent's row must be read before its children; SaveDesign adds rows parents first,
        ' ordered by Depth.
        Dim holders As New Dictionary(Of String, ControlHolder)
        ' Single quotes are doubled to escape them in the filter expression. For example, a
        ' caption of Order's becomes Form = 'Order''s'.
        For Each r As DataRow In ControlsTable().Select("Form = '" & Me.Text.Replace("'", "''") & "'")
            Dim parent As ControlHolder = Nothing
            ' For example, "Panel1|2" gives the parent Panel1 and container index 2. An empty
            ' Parent leaves place(0) as "", and the control is placed directly on the form.
            Dim place As String() = CStr(r("Parent")).Split("|"c)
            If place(0) <> "" Then parent = holders(place(0))
            ' The saved name is passed in, so AddHolder does not generate one. The container is
            ' either the form or the parent's container at the saved index, such as one page of a
            ' tab control.
            Dim h As ControlHolder = AddHolder(CType(CInt(r("ControlType")), ControlTypeEnum), parent, If(parent Is Nothing, CType(Me, Control), parent.ContainerOf(CInt(place(1)))), CStr(r("Name")))
            ' Settings are applied after AddHolder so that they replace the defaults it sets, such
            ' as a button's caption.
            ReadSettings(SheetOf(h), r("Settings"))
            h.ResetLayout()
            Dim b As String() = CStr(r("Bounds")).Split(","c)
            ' Bounds are assigned last, after ResetLayout, so the saved position and size are what
            ' remain. For example, "10,40,120,23" gives X=10, Y=40, Width=120 and Height=23.
            h.Bounds = New Rectangle(CInt(b(0)), CInt(b(1)), CInt(b(2)), CInt(b(3)))
            h.DataRow = r
            holders(h.Name) = h
        Next
        ' Loading is not an edit: both step lists are emptied and IsChanged is cleared after all
        ' the holders have been built.
        UndoInfo.Clear()
        RedoInfo.Clear()
        IsChanged = False
        ShowSelection()
    End Sub

    ''' <summary>
    ''' 把设计写回项目: 窗口的设置和每个控件的一行, 并重新编译项目的代码
    ''' </summary>
    Friend Sub SaveDesign()
        RootRow("Settings") = WriteSettings(MyFormProperty)
        Dim table As System.Data.DataTable = ControlsTable()
        ' Every existing row of this form is removed and then rewritten, so controls deleted in
        ' the designer disappear from the table. Select returns an array, so removing rows during
        ' the loop is allowed.
        For Each r As DataRow In table.Select("Form = '" & Me.Text.Replace("'", "''") & "'")
            table.Rows.Remove(r)
        Next
        ' Ordering by Depth puts each parent before its children, which OpenDesign's lookup needs.
        ' OrderBy is stable, so siblings keep their ListContols order. For example, Panel1 (depth
        ' 0) comes before a TextBox inside it (depth 1).
        For Each h As ControlHolder In ListContols.OrderBy(Function(x) Depth(x))
            Dim b As Rectangle = h.Bounds
            Dim parent As String = If(h.ParentHolder Is Nothing, "", h.ParentHolder.Name & "|" & h.ContainerIndex())
            ' Rows.Add returns the new row, and the holder keeps it as its DataRow, as OpenDesign
            ' does when loading.
            h.DataRow = table.Rows.Add(Me.Text, h.Name, parent, CInt(h.HolderType).ToString, b.X & "," & b.Y & "," & b.Width & "," & b.Height, WriteSettings(SheetOf(h)))
        Next
        IsChanged = False
        ' The project's event code is recompiled only after all rows have been rewritten.
        EventCode.Compile()
    End Sub

    Private Shared Function Depth(ByVal h As ControlHolder) As Integer
        ' Counts the ancestors of a holder. For example, a control in a group box on a page of a
        ' top-level tab control gets 1 + (1 + 0) = 2.
        Return If(h.ParentHolder Is Nothing, 0, 1 + Depth(h.ParentHolder))
    End Function

    ''' <summary>
    ''' 表单中可以设置的值, 每行 "名称=值"
    ''' </summary>
    Private Shared Function WriteSettings(ByVal sheet As Object) As String
        ' Each value is escaped with Uri.EscapeDataString, so "=" and line feeds inside a value
        ' cannot break ReadSettings' split. For example, Text "a=b" is written as "Text=a%3Db"
        ' plus a line feed.
        Dim text As New System.Text.StringBuilder
        For Each pd As PropertyDescriptor In TypeDescriptor.GetProperties(sheet)
            ' Read-only properties are skipped because ReadSettings could not set them back.
            If pd.IsReadOnly Then Continue For
            ' A property that throws while being read or converted is left out of the text, and
            ' the loop goes on to the next one.
            Try
                Dim value As Object = pd.GetValue(sheet)
                ' Values at their default (ShouldSerializeValue returns False) are left out; on
                ' load the sheet keeps its own default for them.
                If value Is Nothing OrElse Not pd.ShouldSerializeValue(sheet) Then Continue For
                ' EventString values are stored as their raw text rather than through a converter,
                ' and ReadSettings wraps them back in a New EventString.
                Dim s As String = If(TypeOf value Is EventString, value.ToString, pd.Converter.ConvertToInvariantString(value))
                text.Append(pd.Name).Append("=").Append(Uri.EscapeDataString(s)).Append(vbLf)
            Catch ex As Exception
            End Try
        Next
        Return text.ToString
    End Function

    Private Sub ReadSettings(ByVal sheet As Object, ByVal settings As Object)
        ' FireInProperty stays True for the whole load and is set back only after every line has
        ' been applied.
        FireInProperty = True
        Dim props As PropertyDescriptorCollection = TypeDescriptor.GetProperties(sheet)
        ' A non-string value such as DBNull counts as an empty string, so nothing is set.
        ' RemoveEmptyEntries drops the empty piece left after the trailing line feed that
        ' WriteSettings writes.
        For Each line As String In If(TypeOf settings Is String, CStr(settings), "").Split(New Char() {Chr(10)}, StringSplitOptions.RemoveEmptyEntries)
            ' The split is at the first "=" only; escaped values contain no "=" of their own.
            Dim i As Integer = line.IndexOf("="c)
            Dim pd As PropertyDescriptor = props(line.Substring(0, i))
            Dim s As String = Uri.UnescapeDataString(line.Substring(i + 1))
            ' A name with no matching property, or a value its converter rejects, fails inside the
            ' Try and is skipped without stopping the load.
            Try
                pd.SetValue(sheet, If(pd.PropertyType Is GetType(EventString), New EventString(s), pd.Converter.ConvertFromInvariantString(s)))
            Catch ex As Exception
            End Try
        Next
        FireInProperty = False
    End Sub

    ''' <summary>
    ''' 宿主的属性表
    ''' </summary>
    Friend Function SheetOf(ByVal h As ControlHolder) As PropertyBase
        ' Finds the sheet by reference. First throws when no sheet belongs to h, for example for
        ' the root holder, which never gets a sheet.
        Return ListConrolProperty.Values.First(Function(p) p._Holder Is h)
    End Function

    ''' <summary>
    ''' 新建一种控件, 放在容器中, 配上它的属性表
    ''' </summary>
    Friend Function AddHolder(ByVal type As ControlTypeEnum, ByVal parent As ControlHolder, ByVal container As Control, ByVal name As String) As ControlHolder
        Dim child As Control = FormFunctions.CreateControl(type)
        ' The name is the enum member's name plus the first number free in both lists. For
        ' example, with TextBox1 and TextBox2 taken, the new name is TextBox3.
        If name = "" Then
            Dim n As Integer = 1
            Do While ListContols.Exists(Function(x) x.Name = type.ToString & n) OrElse ListConrolProperty.ContainsKey(type.ToString & n)
                n += 1
            Loop
            name = type.ToString & n
        End If
        Dim h As New ControlHolder(type, child, parent) With {.Name = name, .Key = name}
        child.Name = name
        Dim sheet As PropertyBase = FormFunctions.CreateSheet(type)
        ' A ControlPropertyBase binds itself to the holder through Bind; any other sheet only gets
        ' its _Holder reference.
        If TypeOf sheet Is ControlPropertyBase Then CType(sheet, ControlPropertyBase).Bind(h) Else sheet._Holder = h
        Dim caption As PropertyDescriptor = TypeDescriptor.GetProperties(sheet)("Text")
        ' Only buttons, labels and group boxes start with their name as caption, for example
        ' "Button1". Other controls keep their own default text.
        If caption IsNot Nothing AndAlso (TypeOf child Is ButtonBase OrElse TypeOf child Is Label OrElse TypeOf child Is GroupBox) Then caption.SetValue(sheet, name)
        ' The sheet is registered under the control's name, the key that RemoveHolders and
        ' NewDeleteInfo later use.
        ListConrolProperty(name) = sheet
        container.Controls.Add(h)
        ' BringToFront puts the new holder on top of the container's z-order, so it is not hidden
        ' behind existing controls.
        h.BringToFront()
        ListContols.Add(h)
        Return h
    End Function

    ''' <summary>
    ''' 插入控件的容器: 选择的第一个容器控件, 没有时是窗口
    ''' </summary>
    Private Function InsertPlace(ByRef parent As ControlHolder, ByRef location As Point) As Control
        ' Both parameters are ByRef outputs. parent becomes the first container in selection
        ' order, or Nothing, in which case the control goes on the form.
        parent = SelctedLLines.FirstOrDefault(Function(x) x.IsContainer)
        ' For a tab control the selected page is used. SelectedIndex -1 (no page selected) becomes
        ' page 0 through Math.Max.
        Dim container As Control = If(parent Is Nothing, CType(Me, Control), parent.ContainerOf(If(TypeOf parent.ChildControl Is TabControl, Math.Max(0, CType(parent.ChildControl, TabControl).SelectedIndex), 0)))
        ' On the form, placement starts below the toolbar; inside a container it starts at 15.
        Dim y As Integer = If(parent Is Nothing, ToolStrip1.Bottom, 15)
        For Each c As Control In container.Controls
            ' y becomes the lowest bottom edge among the holders already in the container. For
            ' example, with the toolbar bottom at 25 and holders ending at 60 and 90, the new
            ' control goes at (10, 98).
            If TypeOf c Is ControlHolder AndAlso c.Height > 0 Then y = Math.Max(y, c.Bottom)
        Next
        location = New Point(10, y + 8)
        Return container
    End Function

    ''' <summary>
    ''' 插入一个控件并记下撤销步骤
    ''' </summary>
    Friend Function InsertControl(ByVal type As ControlTypeEnum) As ControlHolder
        Dim parent As ControlHolder = Nothing
        Dim location As Point
        Dim container As Control = InsertPlace(parent, location)
        Dim h As ControlHolder = AddHolder(type, parent, container, "")
        ' The location is set after AddHolder because AddHolder does not position the holder.
        h.Location = location
        ' The undo step is recorded before SelectOnly, so the grid then shows the sheet of a
        ' control that already exists.
        AddUndo(New AddControlInfo(h))
        SelectOnly(h)
        Return h
    End Function

    ''' <summary>
    ''' 插入绑定到列的控件, 按需在它前面加上标签
    ''' </summary>
    Friend Function InsertColumn(ByVal column As DataColumn, ByVal type As ControlTypeEnum, ByVal withLabel As Boolean, ByVal withColon As Boolean, ByVal withCaption As Boolean) As ControlHolder
        Dim parent As ControlHolder = Nothing
        Dim location As Point
        Dim container As Control = InsertPlace(parent, location)
        ' For example, a column named Price with Caption 单价 gives "单价：" when withCaption and
        ' withColon are both set. "：" is the full-width colon.
        Dim caption As String = If(withCaption, column.Caption, column.ColumnName) & If(withColon, "：", "")
        ' A check box carries its own caption (set below), so it never gets a separate label.
        If withLabel AndAlso type <> ControlTypeEnum.CheckBox Then
            Dim label As ControlHolder = AddHolder(ControlTypeEnum.Label, parent, container, "")
            label.Location = location
            ' The text is set through the descriptor, so the sheet's own setter runs as it would
            ' for an edit in the grid.
            TypeDescriptor.GetProperties(SheetOf(label))("Text").SetValue(SheetOf(label), caption)
            AddUndo(New AddControlInfo(label))
            ' The field starts 5 pixels right of the label's right edge, measured after its text
            ' is set. For example, a label at X 10 with width 40 puts the field at X 55.
            location.X = label.Right + 5
        End If
        Dim h As ControlHolder = AddHolder(type, parent, container, "")
        h.Location = location
        Dim sheet As PropertyBase = SheetOf(h)
        ' The binding uses ColumnName even when the label shows the Caption.
        TypeDescriptor.GetProperties(sheet)("BindingField").SetValue(sheet, column.ColumnName)
        If type = ControlTypeEnum.CheckBox Then TypeDescriptor.GetProperties(sheet)("Text").SetValue(sheet, caption)
        ' The label and the field are separate undo steps. The first undo removes the field, and a
        ' second undo removes the label.
        AddUndo(New AddControlInfo(h))
        SelectOnly(h)
        Return h
    End Function

    ''' <summary>
    ''' 删除选择的控件, 每个控件 (连同其中的控件) 记一个撤销步骤
    ''' </summary>
    Friend Sub DeleteSelection()
        ' Iterates over a copy because the loop changes the lists. A selected control inside
        ' another selected control that was deleted first has already left ListContols, so it is
        ' skipped.
        For Each h As ControlHolder In SelctedLLines.ToArray
            If h.Parent IsNot Nothing AndAlso ListContols.Contains(h) Then
                ' The delete record is built before the holder is removed, so it still captures
                ' the holder's Parent and everything contained in it.
                Dim info As DeleteControlInfo = NewDeleteInfo(h)
                h.Parent.Controls.Remove(h)
                RemoveHolders(info)
                AddUndo(info)
            End If
        Next
        ' The selection is cleared only after the loop, so every entry is visited even though the
        ' lists change during it.
        SelctedLLines.Clear()
        ShowSelection()
    End Sub

    ''' <summary>
    ''' 删除的宿主离开窗口的控件表和属性表
    ''' </summary>
    Private Sub RemoveHolders(ByVal info As DeleteControlInfo)
        ' Takes the holders and their sheets out of the form's lists. The controls themselves are
        ' removed from their containers by the callers.
        For Each pair As ParentChildPair In info.Pairs
            ListContols.Remove(pair.Holder)
        Next
        For Each key As String In info.ListConrolProperty.Keys
            ListConrolProperty.Remove(key)
        Next
    End Sub

    ''' <summary>
    ''' 删除控件 (或页面) 的撤销步骤: root 和其中的宿主及它们的属性表
    ''' </summary>
    Friend Function NewDeleteInfo(ByVal root As Control) As DeleteControlInfo
        ' Control.Contains is true for nested children at any depth, so root's whole subtree is
        ' collected. root may also be a TabPage, which is not itself in ListContols.
        Dim tree As New List(Of ParentChildPair)
        Dim sheets As New Dictionary(Of String, PropertyBase)
        For Each x As ControlHolder In ListContols
            If x Is root OrElse root.Contains(x) Then
                tree.Add(New ParentChildPair With {.Holder = x, .Parent = x.Parent})
                For Each item As KeyValuePair(Of String, PropertyBase) In ListConrolProperty
                    ' Sheets keep their ListConrolProperty keys, so RemoveHolders can remove them
                    ' by key.
                    If item.Value._Holder Is x Then sheets(item.Key) = item.Value
                Next
            End If
        Next
        Return New DeleteControlInfo(Me, tree, sheets)
    End Function

    ''' <summary>
    ''' 复制选择的控件: 副本是同一种控件, 属性相同, 右下错开
    ''' </summary>
    Friend Sub CopySelection()
        Dim copies As New List(Of ControlHolder)
        ' Holders that are no longer on the form are skipped. ToArray fixes the set before
        ' AddHolder grows ListContols.
        For Each h As ControlHolder In SelctedLLines.Where(Function(x) x.Parent IsNot Nothing).ToArray
            Dim copy As ControlHolder = AddHolder(h.HolderType, h.ParentHolder, h.Parent, "")
            Dim name As String = copy.Name
            ' The copy receives the source's settings through a WriteSettings and ReadSettings
            ' round trip. Any serialized Name comes across too, so the generated name is saved
            ' first and put back on the holder and the control.
            ReadSettings(SheetOf(copy), WriteSettings(SheetOf(h)))
            copy.ResetLayout()
            copy.Name = name
            copy.ChildControl.Name = name
            ' The copy keeps the source's size, offset 10 pixels right and down. For example, a
            ' source at (20, 50) gives a copy at (30, 60).
            copy.Bounds = New Rectangle(h.Left + 10, h.Top + 10, h.Width, h.Height)
            AddUndo(New AddControlInfo(copy))
            copies.Add(copy)
        Next
        SelctedLLines.Clear()
        ' The selection becomes the new copies only, so a further copy or move acts on them.
        SelctedLLines.AddRange(copies)
        ShowSelection()
    End Sub

    ''' <summary>
    ''' 单击宿主: 设置 Tab 顺序时给它下一个序号, 否则选择它 (按住 Ctrl 时加选或取消)
    ''' </summary>
    Friend Sub HolderClicked(ByVal h As ControlHolder, ByVal add As Boolean)
        ' The root holder is never numbered or selected.
        If h Is MyFormProperty.ControlHolder Then Return
        If btnTabOrder.Checked Then
            ' The step is created before TabIndex changes, just as
            ' PropertyGrid1_SelectedGridItemChanged prepares its step ahead of an edit.
            Dim info As New PropertyChangedInfo("TabIndex", New Object() {h.ChildControl})
            h.ChildControl.TabIndex = _currentTabOrder
            If h.TabIndexBox IsNot Nothing Then h.TabIndexBox.Text = _currentTabOrder.ToString
            ' Successive clicks number controls 0, 1, 2 and so on from the moment the tab-order
            ' button was pressed.
            _currentTabOrder += 1
            AddUndo(info)
            Return
        End If
        ' A plain click selects h alone. With add set, h is toggled: Remove returns False when h
        ' was absent, and h is then added.
        If Not add Then
            SelctedLLines.Clear()
            SelctedLLines.Add(h)
        ElseIf Not SelctedLLines.Remove(h) Then
            SelctedLLines.Add(h)
        End If
        ShowSelection()
    End Sub

    Friend Sub SelectOnly(ByVal h As ControlHolder)
        SelctedLLines.Clear()
        ' Passing Nothing just clears the selection, which is what a click on the form's empty
        ' area does.
        If h IsNot Nothing Then SelctedLLines.Add(h)
        ShowSelection()
    End Sub

    ''' <summary>
    ''' 页面的表单, 每页一个
    ''' </summary>
    Private _pageSheets As New Dictionary(Of TabPage, Object)

    ''' <summary>
    ''' 单击多页控件或导航栏的页面: 选择它的宿主, 属性表显示该页 (停靠页或导航面板) 的表单
    ''' </summary>
    Friend Sub PageClicked(ByVal h As ControlHolder, ByVal page As TabPage)
        If btnTabOrder.Checked Then Return
        ' SelectOnly runs first and shows the holder's sheet; the page's sheet then replaces it in
        ' the grid. A page of any other type leaves the holder's sheet showing.
        SelectOnly(h)
        If Not _pageSheets.ContainsKey(page) Then
            If TypeOf page Is CustomNavBarPanel Then _pageSheets(page) = New CustomNavBarPanelProperty(CType(page, CustomNavBarPanel))
            If TypeOf page Is CustomDockingTabPage Then _pageSheets(page) = New CustomDockingTabPageProperty(CType(page, CustomDockingTabPage))
        End If
        If _pageSheets.ContainsKey(page) Then PropertyGrid1.SelectedObject = _pageSheets(page)
    End Sub

    ''' <summary>
    ''' 显示选择: 属性表是选择的控件的表单, 没有选择时是窗口的表单; 最后选择的控件上放调整大小和移动的把手
    ''' </summary>
    Friend Sub ShowSelection(Optional ByVal refreshGrid As Boolean = True)
        ' Holders that were deleted or removed from their container are dropped from the selection
        ' before anything is drawn.
        SelctedLLines.RemoveAll(Function(x) Not ListContols.Contains(x) OrElse x.Parent Is Nothing)
        For Each h As ControlHolder In ListContols
            h.SetSelected(SelctedLLines.Contains(h))
        Next
        If SelctedLLines.Count = 0 Then
            PropertyGrid1.SelectedObject = MyFormProperty
            Sizer.Visible = False
            Drager.Visible = False
        Else
            ' One sheet per selected control, in selection order. The grid then edits the
            ' properties the sheets have in common.
            Dim sheets As Object() = SelctedLLines.Select(Function(x) CObj(SheetOf(x))).ToArray
            '同样的选择只刷新属性表的值 (属性表中的改动后不必刷新), 不回到表的开头
            If Not sheets.SequenceEqual(PropertyGrid1.SelectedObjects) Then
                PropertyGrid1.SelectedObjects = sheets
            ElseIf refreshGrid Then
                PropertyGrid1.Refresh()
            End If
            ' Handles go on the last selected holder only. For example, bounds (10, 40, 100, 20)
            ' give the Sizer (107, 57, 7, 7) and the Drager (6, 31, 9, 9).
            Dim last As ControlHolder = SelctedLLines(SelctedLLines.Count - 1)
            ' The handles are moved into the holder's own parent so their coordinates share its
            ' coordinate space.
            last.Parent.Controls.Add(Sizer)
            last.Parent.Controls.Add(Drager)
            Sizer.Bounds = New Rectangle(last.Right - 3, last.Bottom - 3, 7, 7)
            Drager.Bounds = New Rectangle(last.Left - 4, last.Top - 9, 9, 9)
            Sizer.Visible = True
            Drager.Visible = True
            ' Brought to the front after the move so no holder covers them.
            Sizer.BringToFront()
            Drager.BringToFront()
        End If
    End Sub

    ''' <summary>
    ''' 移动选择的控件: 偏移量从移动开始时的位置算起, done 时记下撤销步骤
    ''' </summary>
    Friend Sub MoveSelection(ByVal offset As Point, ByVal done As Boolean)
        If SelctedLLines.Count = 0 Then Return
        ' The first call of a drag records the selection's starting positions. Each offset is
        ' measured from that start, so calls with (5, 0) and then (8, 0) leave a net move of 8.
        If _moving Is Nothing Then _moving = New MovedControlInfo(SelctedLLines)
        _moving.MoveBy(offset)
        If done Then
            ' A drag that ends where it began records no undo step; _moving is cleared either way.
            If offset <> Point.Empty Then AddUndo(_moving)
            _moving = Nothing
            ShowSelection()
        End If
    End Sub

    ''' <summary>
    ''' 调整选择的控件的大小: 偏移量从开始调整时的大小算起
    ''' </summary>
    Private Sub Sizer_ResizeControl(ByVal sender As Object, ByVal offset As Point) Handles Sizer.ResizeControl
        Dim i As Integer = 0
        For Each h As ControlHolder In SelctedLLines
            ' StartSizes(i) is the starting size of the i-th selected holder, in the order used
            ' here.
            Dim size As Size = CType(Sizer.StartSizes(i), Size)
            ' Each side has a minimum of 8, and fixed-height controls ignore the vertical offset.
            ' For example, a start of 100x20 with offset (-95, 10) gives 8x30, or 8x20 for a
            ' fixed-height control.
            h.Size = New Size(Math.Max(8, size.Width + offset.X), Math.Max(8, size.Height + If(h.IsFixedHeight, 0, offset.Y)))
            i += 1
        Next
    End Sub

    ''' <summary>
    ''' 记下一个撤销步骤; 新的改动使重做失效
    ''' </summary>
    Friend Sub AddUndo(ByVal info As IUndoBase)
        UndoInfo.Add(info)
        ' Any new change empties the redo list.
        RedoInfo.Clear()
        IsChanged = True
    End Sub

    ''' <summary>
    ''' 反向的步骤, 在撤销或重做之前取得
    ''' </summary>
    Private Function Reverse(ByVal info As IUndoBase) As IUndoBase
        ' Maps each step type to the step that cancels it. Steps not listed here return Nothing,
        ' and no opposite step is recorded for them.
        If TypeOf info Is PropertyChangedInfo Then Return CType(info, PropertyChangedInfo).Reverse()
        If TypeOf info Is FormPropertyChangedInfo Then Return CType(info, FormPropertyChangedInfo).Reverse()
        If TypeOf info Is MovedControlInfo Then Return CType(info, MovedControlInfo).Reverse()
        If TypeOf info Is SplitterMovingInfo Then Return CType(info, SplitterMovingInfo).Reverse()
        ' Undoing an added control means deleting it, so its opposite is a delete record of its
        ' current subtree. That is why Reverse must run while the holder is still in ListContols.
        If TypeOf info Is AddControlInfo Then Return NewDeleteInfo(CType(info, AddControlInfo).Holder)
        ' Undoing a deletion means re-adding, and the opposite is an add step for the first holder
        ' in the deleted record.
        If TypeOf info Is DeleteControlInfo Then Return New AddControlInfo(CType(info, DeleteControlInfo).Pairs(0).Holder)
        If TypeOf info Is TabPagePropertyChangedInfo Then Return CType(info, TabPagePropertyChangedInfo).Reverse()
        If TypeOf info Is TreeNodePropertyChangedInfo Then Return CType(info, TreeNodePropertyChangedInfo).Reverse()
        If TypeOf info Is AddTreeNodeInfo Then Return CType(info, AddTreeNodeInfo).Reverse()
        If TypeOf info Is DeleteTreeNodeInfo Then Return CType(info, DeleteTreeNodeInfo).Reverse()
        If TypeOf info Is TreeNodeParentChangedInfo Then Return CType(info, TreeNodeParentChangedInfo).Reverse()
        If TypeOf info Is TreeNodePositionChangedInfo Then Return CType(info, TreeNodePositionChangedInfo).Reverse()
        If TypeOf info Is TreeNodeLabelEditInfo Then Return CType(info, TreeNodeLabelEditInfo).Reverse()
        ' Adding a tab page or nav pane needs the form to build its opposite, likely so a delete
        ' record of the page's holders can be made.
        If TypeOf info Is AddTabPageInfo Then Return CType(info, AddTabPageInfo).Reverse(Me)
        If TypeOf info Is DeleteTabPageInfo Then Return CType(info, DeleteTabPageInfo).Reverse()
        If TypeOf info Is MoveTabPageInfo Then Return CType(info, MoveTabPageInfo).Reverse()
        If TypeOf info Is AddNavPaneInfo Then Return CType(info, AddNavPaneInfo).Reverse(Me)
        If TypeOf info Is DeleteNavPaneInfo Then Return CType(info, DeleteNavPaneInfo).Reverse()
        If TypeOf info Is MoveNavPaneInfo Then Return CType(info, MoveNavPaneInfo).Reverse()
        Return Nothing
    End Function

    ''' <summary>
    ''' Shared by undo and redo: it pops the last step from one list, runs it, and pushes its
    ''' opposite onto the other list.
    ''' </summary>
    Private Sub RunStep(ByVal from As List(Of IUndoBase), ByVal into As List(Of IUndoBase))
        If from.Count = 0 Then Return
        Dim info As IUndoBase = from(from.Count - 1)
        ' The step leaves its list before it runs, so a step rejected with ArgumentException is
        ' gone from both lists.
        from.RemoveAt(from.Count - 1)
        ' The opposite must be built before Undo runs. For example, the delete record for an added
        ' control can only be read from ListContols while the control is still there.
        Dim back As IUndoBase = Reverse(info)
        Try
            info.Undo()
        Catch ex As ArgumentException
            '表单拒绝恢复的值 (如不能清空的格式符号): 提示, 这一步不再保留
            MessageBox.Show(Me, ex.Message, Me.Text)
            Return
        End Try
        For Each h As ControlHolder In ListContols
            ' Every holder is re-laid out because a step may have changed any control's
            ' properties.
            h.ResetLayout()
        Next
        ' When the opposite step deletes a page, that page's holders leave ListContols and
        ' ListConrolProperty, just as btnDeletePage_Click removes them before recording such a
        ' step.
        If TypeOf back Is DeleteTabPageInfo Then RemoveHolders(CType(back, DeleteTabPageInfo).dci)
        If TypeOf back Is DeleteNavPaneInfo Then RemoveHolders(CType(back, DeleteNavPaneInfo).dci)
        If back IsNot Nothing Then into.Add(back)
        IsChanged = True
        ShowSelection()
        PropertyGrid1.Refresh()
    End Sub

    Private Sub btnUndo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnUndo.Click
        RunStep(UndoInfo, RedoInfo)
    End Sub

    Private Sub btnRedo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRedo.Click
        RunStep(RedoInfo, UndoInfo)
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDelete.Click
        DeleteSelection()
    End Sub

    Private Sub btnCopy_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCopy.Click
        CopySelection()
    End Sub

    ''' <summary>
    ''' Tab 顺序: 按下时窗口和各容器显示序号, 依次单击控件给它们编号; 再按一次结束
    ''' </summary>
    Private Sub btnTabOrder_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles btnTabOrder.CheckedChanged
        ' The form itself, plus each container whose first container handles tab order, is told to
        ' show or hide tab numbers. Only ContainerOf(0) is checked.
        Dim handlers As New List(Of InterfaceTabindexHandler) From {Me}
        For Each h As ControlHolder In ListContols
            If h.IsContainer AndAlso TypeOf h.ContainerOf(0) Is InterfaceTabindexHandler Then handlers.Add(CType(h.ContainerOf(0), InterfaceTabindexHandler))
        Next
        For Each handler As InterfaceTabindexHandler In handlers
            If btnTabOrder.Checked Then handler.StartSetTabOrder() Else handler.StopSetTabOrder()
        Next
        ' The counter goes back to 0 both when tab-order mode starts and when it stops.
        _currentTabOrder = 0
    End Sub

    ''' <summary>
    ''' 在 frmTreeViewEditor 中编辑选择的树的节点, 确定后记下撤销步骤
    ''' </summary>
    Friend Sub EditTreeNodes()
        ' Only the last selected TreeView is edited; with none selected the call does nothing.
        Dim h As ControlHolder = SelctedLLines.LastOrDefault(Function(x) TypeOf x.ChildControl Is TreeView)
        If h Is Nothing Then Return
        Dim sheet As PropertyBase = SheetOf(h)
        ' The step is created before the dialog opens, so it is ready before NodesSettingString
        ' changes.
        Dim info As New PropertyChangedInfo("NodesSettingString", New Object() {sheet})
        Using f As New frmTreeViewEditor
            f.TreeView = CType(h.ChildControl, TreeView)
            If f.ShowDialog(Me) = DialogResult.OK Then
                ' The edited nodes are written back as text into the sheet. An undo step is
                ' recorded only when the dialog returns OK.
                CType(sheet, TreeViewProperty).NodesSettingString = frmTreeEditor.ToText(f.TreeView.Nodes)
                AddUndo(info)
            End If
        End Using
    End Sub

    ''' <summary>
    ''' 选择的多页控件或导航栏
    ''' </summary>
    Private Function SelectedPages() As TabControl
        ' The last selected holder whose control is a TabControl, whether a docking tab or a nav
        ' bar.
        Dim h As ControlHolder = SelctedLLines.LastOrDefault(Function(x) TypeOf x.ChildControl Is TabControl)
        Return If(h Is Nothing, Nothing, CType(h.ChildControl, TabControl))
    End Function

    ''' <summary>
    ''' 在选择的多页控件或导航栏的最后增加一页
    ''' </summary>
    Private Sub btnAddPage_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAddPage.Click
        Dim tab As TabControl = SelectedPages()
        If tab Is Nothing Then Return
        ' n starts at the page count plus one and skips names already used. For example, with
        ' pages Page1 and Page3, n = 3 is taken, so the new page is Page4.
        Dim n As Integer = tab.TabPages.Count + 1
        Do While tab.TabPages.ContainsKey("Page" & n)
            n += 1
        Loop
        ' A nav bar gets a panel; any other TabControl is treated as a docking tab.
        If TypeOf tab Is C1.Win.C1Command.C1NavBar Then
            Dim panel As New CustomNavBarPanel With {.Name = "Page" & n, .Text = "面板" & n}
            tab.TabPages.Add(panel)
            AddUndo(New AddNavPaneInfo(CType(tab, C1.Win.C1Command.C1NavBar), panel))
        Else
            Dim page As New CustomDockingTabPage With {.Name = "Page" & n, .Text = "页面" & n}
            tab.TabPages.Add(page)
            AddUndo(New AddTabPageInfo(CType(tab, C1.Win.C1Command.C1DockingTab), page))
        End If
        ' The new page is selected so it can be edited right away.
        tab.SelectedIndex = tab.TabPages.Count - 1
    End Sub

    ''' <summary>
    ''' 删除选择的页, 连同其中的控件
    ''' </summary>
    Private Sub btnDeletePage_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDeletePage.Click
        Dim tab As TabControl = SelectedPages()
        If tab Is Nothing OrElse tab.SelectedTab Is Nothing Then Return
        Dim page As TabPage = tab.SelectedTab
        ' The index is saved before removal so the undo step can put the page back at the same
        ' place.
        Dim index As Integer = tab.SelectedIndex
        ' The delete record is built while the page still holds its controls, so the holders on it
        ' are captured before leaving the lists.
        Dim dci As DeleteControlInfo = NewDeleteInfo(page)
        RemoveHolders(dci)
        tab.TabPages.Remove(page)
        If TypeOf tab Is C1.Win.C1Command.C1NavBar Then
            AddUndo(New DeleteNavPaneInfo(CType(tab, C1.Win.C1Command.C1NavBar), CType(page, C1.Win.C1Command.C1NavBarPanel), index, dci))
        Else
            AddUndo(New DeleteTabPageInfo(CType(tab, C1.Win.C1Command.C1DockingTab), CType(page, C1.Win.C1Command.C1DockingTabPage), index, dci))
        End If
    End Sub

    ''' <summary>
    ''' 选择的页前移一位
    ''' </summary>
    Private Sub btnMovePage_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnMovePage.Click
        Dim tab As TabControl = SelectedPages()
        ' A first page (index 0) or no selection (-1) cannot move forward.
        If tab Is Nothing OrElse tab.SelectedIndex < 1 Then Return
        Dim page As TabPage = tab.SelectedTab
        Dim index As Integer = tab.SelectedIndex
        tab.TabPages.Remove(page)
        ' For example, the page at index 2 is removed and reinserted at index 1, then reselected
        ' because removal may change the selection.
        tab.TabPages.Insert(index - 1, page)
        tab.SelectedTab = page
        If TypeOf tab Is C1.Win.C1Command.C1NavBar Then
            AddUndo(New MoveNavPaneInfo(CType(tab, C1.Win.C1Command.C1NavBar), CType(page, C1.Win.C1Command.C1NavBarPanel), index))
        Else
            ' The step keeps the page's old index, the position it had before the move.
            AddUndo(New MoveTabPageInfo(CType(tab, C1.Win.C1Command.C1DockingTab), CType(page, C1.Win.C1Command.C1DockingTabPage), index))
        End If
    End Sub

    Private Sub btnPageSetup_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPageSetup.Click
        Using f As New frmFormPageSetup
            ' The dialog edits MyFormProperty.Page in place. On OK its Setting is copied to
            ' PageSetting, the value that is saved, and no undo step is recorded.
            f.PrintPageProperty = MyFormProperty.Page
            If f.ShowDialog(Me) = DialogResult.OK Then
                MyFormProperty.PageSetting = MyFormProperty.Page.Setting
                IsChanged = True
            End If
        End Using
    End Sub

    ''' <summary>
    ''' 选择属性表的一行时记下它的值, 改动后作为撤销步骤
    ''' </summary>
    Private _pending As IUndoBase

    Private Sub PropertyGrid1_SelectedGridItemChanged(ByVal sender As Object, ByVal e As SelectedGridItemChangedEventArgs) Handles PropertyGrid1.SelectedGridItemChanged
        ' Cleared on every selection, so a row without a property descriptor (such as a category
        ' heading) leaves no step to record.
        _pending = Nothing
        If e.NewSelection Is Nothing OrElse e.NewSelection.PropertyDescriptor Is Nothing Then Return
        Dim name As String = e.NewSelection.PropertyDescriptor.Name
        Dim sheet As PropertyBase = TryCast(PropertyGrid1.SelectedObject, PropertyBase)
        If PropertyGrid1.SelectedObject Is MyFormProperty Then
            _pending = New FormPropertyChangedInfo(name, MyFormProperty, e.NewSelection.Value)
        ElseIf TypeOf sheet Is TabControlProperty AndAlso e.NewSelection.PropertyDescriptor.Category = "选定页面" AndAlso TypeOf CType(sheet._Holder.ChildControl, TabControl).SelectedTab Is C1.Win.C1Command.C1DockingTabPage Then
            _pending = New TabPagePropertyChangedInfo(sheet, CType(CType(sheet._Holder.ChildControl, TabControl).SelectedTab, C1.Win.C1Command.C1DockingTabPage), name)
        ElseIf TypeOf sheet Is TreeViewProperty AndAlso e.NewSelection.PropertyDescriptor.Category = "选定节点" AndAlso CType(sheet._Holder.ChildControl, TreeView).SelectedNode IsNot Nothing Then
            _pending = New TreeNodePropertyChangedInfo(name, CType(sheet._Holder.ChildControl, TreeView).SelectedNode, sheet)
        Else
            ' Covers every selected sheet, so a change made to several controls at once undoes as
            ' one step.
            _pending = New PropertyChangedInfo(name, PropertyGrid1.SelectedObjects)
        End If
    End Sub

    ''' <summary>
    ''' 换了表单时属性表选中默认的一行 (Mono 不为它引发 SelectedGridItemChanged): 记下它的值
    ''' </summary>
    Private Sub PropertyGrid1_SelectedObjectsChanged(ByVal sender As Object, ByVal e As EventArgs) Handles PropertyGrid1.SelectedObjectsChanged
        ' Treats the grid's current row as a fresh selection, so _pending is prepared again for
        ' the new sheets.
        PropertyGrid1_SelectedGridItemChanged(sender, New SelectedGridItemChangedEventArgs(Nothing, PropertyGrid1.SelectedGridItem))
    End Sub

    ''' <summary>
    ''' 属性表中的改动: 记下撤销步骤, 宿主跟随控件的位置和大小; 窗口中已有的控件名称不接受
    ''' </summary>
    Private Sub PropertyGrid1_PropertyValueChanged(ByVal s As Object, ByVal e As PropertyValueChangedEventArgs) Handles PropertyGrid1.PropertyValueChanged
        Dim sheet As PropertyBase = TryCast(PropertyGrid1.SelectedObject, PropertyBase)
        ' The sheet already holds the new name at this point. The check compares it with every
        ' other holder's name.
        If e.ChangedItem.PropertyDescriptor.Name = "Name" AndAlso sheet IsNot Nothing AndAlso ListContols.Exists(Function(x) x IsNot sheet._Holder AndAlso x.Name = sheet.Name) Then
            '另一个控件已有的名称不接受: 恢复选择这一行时记下的名称 (Mono 的 e.OldValue 是新值)
            Dim taken As String = sheet.Name
            ' Undoing the pending step puts back the name captured when the row was selected.
            _pending.Undo()
            PropertyGrid1.Refresh()
            MessageBox.Show(Me, "窗口中已有名为 " & taken & " 的控件。", Me.Text)
            Return
        End If
        If _pending IsNot Nothing Then AddUndo(_pending)
        ' The same row stays selected, so SelectedGridItemChanged would not fire again. Calling it
        ' here captures the new value as the starting point for the next edit.
        PropertyGrid1_SelectedGridItemChanged(s, New SelectedGridItemChangedEventArgs(Nothing, e.ChangedItem))
        ' Only for control sheets: the selected holders are re-laid out and the handles follow
        ' them. ShowSelection(False) leaves the grid as it is.
        If TypeOf PropertyGrid1.SelectedObject Is PropertyBase Then
            For Each h As ControlHolder In SelctedLLines
                h.ResetLayout()
            Next
            ShowSelection(False)
        End If
    End Sub

    ''' <summary>
    ''' 插入列: 下拉时列出主表的列; 选一列后在控件类型对话框中选类型和标签
    ''' </summary>
    Private Sub mnuInsertColumn_DropDownOpening(ByVal sender As Object, ByVal e As EventArgs) Handles mnuInsertColumn.DropDownOpening
        ' The list is rebuilt on every opening, so it always matches MainTable's current columns.
        ' Each item's Tag holds its DataColumn.
        mnuInsertColumn.DropDownItems.Clear()
        For Each column As DataColumn In MainTable.BaseTable.Columns
            mnuInsertColumn.DropDownItems.Add(column.ColumnName, Nothing, AddressOf InsertColumn_Click).Tag = column
        Next
    End Sub

    Private Sub InsertColumn_Click(ByVal sender As Object, ByVal e As EventArgs)
        Using f As New frmInsertControl
            ' Cancel inserts nothing.
            If f.ShowDialog(Me) = DialogResult.OK Then
                InsertColumn(CType(CType(sender, ToolStripItem).Tag, DataColumn), f.ControlType, f.WithLabel.Checked, f.WithColon.Checked, f.WithCaption.Checked)
            End If
        End Using
    End Sub

    Private Sub mnuInsertControl_DropDownOpening(ByVal sender As Object, ByVal e As EventArgs) Handles mnuInsertControl.DropDownOpening
        ' Built once, on first opening, because FormFunctions.ControlTypes does not depend on the
        ' form.
        If mnuInsertControl.DropDownItems.Count > 0 Then Return
        For Each type As ControlTypeEnum In FormFunctions.ControlTypes
            mnuInsertControl.DropDownItems.Add(type.ToString, Nothing, AddressOf InsertControl_Click).Tag = type
        Next
    End Sub

    Private Sub InsertControl_Click(ByVal sender As Object, ByVal e As EventArgs)
        InsertControl(CType(CType(sender, ToolStripItem).Tag, ControlTypeEnum))
    End Sub

    ''' <summary>
    ''' 单击窗口的空白处取消选择
    ''' </summary>
    Private Sub frmChild_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Click
        ' A click on the form's empty area (not on a holder) clears the selection.
        SelectOnly(Nothing)
    End Sub

    ''' <summary>
    ''' 保存项目前, 打开的设计窗口中有改动的设计写回项目
    ''' </summary>
    Friend Shared Sub SaveOpenDesigns()
        ' ToArray takes a snapshot of the open forms before any saving starts.
        For Each f As frmChild In Application.OpenForms.OfType(Of frmChild)().ToArray
            If f.IsChanged AndAlso f.RootRow IsNot Nothing Then f.SaveDesign()
        Next
    End Sub

    ''' <summary>
    ''' 有改动的设计在关闭时写回项目, 随项目保存
    ''' </summary>
    Private Sub frmChild_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' Changed designs are saved on close without asking.
        If IsChanged AndAlso RootRow IsNot Nothing Then SaveDesign()
    End Sub
#End Region

    ''' <summary>
    ''' Mirrors the window caption, so changing Text changes what DisplayName reports.
    ''' </summary>
    ReadOnly Property DisplayName() As String
        Get
            Return Me.Text
        End Get
    End Property

End Class
