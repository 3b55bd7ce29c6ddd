' Presents the settings of a designed table control to a property grid. Each property either keeps
' its value in a field of this object, or reads and writes the live control held by the inherited
' _Holder. The forwarded properties reach that control in three ways: directly through
' _Holder.ChildControl for layout and tab order, through the TableControl cast for table-level
' settings, and through Grid for grid display and selection. Attributes on each property set its
' category, display name, order, default, editor and help id. The event properties carry
' EventString script text edited with CodeEditor. Forwarded values exist only on the control, so
' the holder and its child must exist before any of them is read or written.
Imports System.ComponentModel
Imports System.Drawing.Design

''' <summary>
''' Two kinds of state sit side by side here. Stored properties such as TableType, Connection,
''' MinRows and the event scripts only remember a value and change nothing on screen. Forwarded
''' properties have no field of their own, so what they report is whatever the control currently
''' holds, including changes made to it elsewhere.
''' </summary>
<CodeCategory("Table")> _
Public Class TableGridProperty
    Inherits PropertyBase

    Private _gridTableHandle As GridTableHandle
    Private _text As String
    Private _flag1 As Boolean
    Private _flag2 As Boolean
    Private _number1 As Integer
    Private _number2 As Integer
    Private _flag3 As Boolean
    Private _flag4 As Boolean
    Private _flag5 As Boolean
    Private _flag6 As Boolean

#Region "line10"

    ''' <summary>
    ''' This goes straight to ChildControl rather than through the TableControl cast, so it works
    ''' whatever type the child is. MergableProperty(False) makes the property grid leave it out
    ''' when several objects are selected together, since one tab order cannot suit them all.
    ''' </summary>
    <System.ComponentModel.MergableProperty(False)> _
    <System.ComponentModel.Category("行为")> _
    <System.ComponentModel.DisplayName("Tab键顺序")> _
    <PropertyOrder(3)> _
    <System.ComponentModel.Description("确定用户按Tab键时，该控件获得焦点的顺序。")> _
    Public Property TabIndex() As Integer
        Get
            Return Me._Holder.ChildControl.TabIndex
        End Get
        Set(ByVal value As Integer)
            Me._Holder.ChildControl.TabIndex = value
        End Set
    End Property

    ''' <summary>
    ''' The value is only stored. Setting it changes nothing on the control, so whatever reads it
    ''' must do so later. The order 1.9 fits it just ahead of RelationTable at 2 within the same
    ''' category.
    ''' </summary>
    <PropertyOrder(1.9)> _
    <DisplayName("类型")> _
    <Category("基本")> _
    <DefaultValue(TableTypeEnum.Table)> _
    Public Property TableType() As TableTypeEnum
        Get
            Return _tableType
        End Get
        Set(ByVal value As TableTypeEnum)
            _tableType = value
        End Set
    End Property
    Private _tableType As TableTypeEnum

    ''' <summary>
    ''' The name is kept as a plain string. The type converter only shapes how the grid offers
    ''' choices, and nothing here checks that the table exists or agrees with Connection.
    ''' </summary>
    <System.ComponentModel.DisplayName("绑定表")> _
    <Category("基本")> _
    <TypeConverter(GetType(RelationTablePropertyEditor))> _
    <PropertyOrder(2)> _
    Public Property RelationTable() As String
        Get
            Return _relationTable
        End Get
        Set(ByVal value As String)
            _relationTable = value
        End Set
    End Property
    Private _relationTable As String

    ''' <summary>
    ''' Stored as given, like RelationTable. Order 2.1 to 2.4 places this property, SelectString,
    ''' IsCopy and AllowEdit between RelationTable at 2 and ColumnList at 5.
    ''' </summary>
    <PropertyOrder(2.1)> _
    <Category("基本")> _
    <DisplayName("数据源")> _
    <TypeConverter(GetType(ConnectionSelector))> _
    Public Property Connection() As String
        Get
            Return _connection
        End Get
        Set(ByVal value As String)
            _connection = value
        End Set
    End Property
    Private _connection As String

    ''' <summary>
    ''' TextEditor gives the grid a larger editing box for the statement. The text is neither run
    ''' nor checked here, so a malformed statement is only found by whatever uses it later.
    ''' </summary>
    <PropertyOrder(2.2)> _
    <Category("基本")> _
    <Editor(GetType(TextEditor), GetType(UITypeEditor))> _
    <DisplayName("Select语句")> _
    Public Property SelectString() As String
        Get
            Return _selectString
        End Get
        Set(ByVal value As String)
            _selectString = value
        End Set
    End Property
    Private _selectString As String

    ''' <summary>
    ''' DefaultValue(False) matches the Boolean field's starting value, so an untouched sheet shows
    ''' the value as the default rather than as a change.
    ''' </summary>
    <System.ComponentModel.DefaultValue(False)> _
    <Category("基本")> _
    <DisplayName("作为副本")> _
    <PropertyOrder(2.3)> _
    Public Property IsCopy() As Boolean
        Get
            Return _isCopy
        End Get
        Set(ByVal value As Boolean)
            _isCopy = value
        End Set
    End Property
    Private _isCopy As Boolean

    ''' <summary>
    ''' The getter reads only Grid.ReadOnly, while the setter changes three grid settings together.
    ''' If code elsewhere leaves ReadOnly False but turns off adding rows, this still reports True.
    ''' Setting it again brings all three back into step.
    ''' </summary>
    <Category("基本")> _
    <PropertyOrder(2.4)> _
    <DisplayName("允许编辑")> _
    Public Property AllowEdit() As Boolean
        Get
            Return Not Grid.ReadOnly
        End Get
        Set(ByVal value As Boolean)
            '不允许编辑时单元格只读, 不能增加和删除行
            Grid.ReadOnly = Not value
            Grid.AllowUserToAddRows = value
            Grid.AllowUserToDeleteRows = value
        End Set
    End Property


    ''' <summary>
    ''' Forwarded through the TableControl cast, so it fails at once if the child is not a
    ''' CustomTable.
    ''' </summary>
    <Description("是否启动单击列标题自动排序的功能")> _
    <Category("行为")> _
    <DisplayName("允许单击排序")> _
    <PropertyOrder(2.5)> _
    Public Property AllowClickSort() As Boolean
        Get
            Return TableControl.AllowClickSort
        End Get
        Set(ByVal value As Boolean)
            TableControl.AllowClickSort = value
        End Set
    End Property

    ''' <summary>
    ''' The text is handed to TableControl unchanged. Splitting it into column names and widths, and
    ''' handling a bad width, happen there and not here. MergableProperty(False) hides it when
    ''' several tables are selected, because each has its own columns.
    ''' </summary>
    <MergableProperty(False)> _
    <Editor(GetType(TableColumnSelecter), GetType(UITypeEditor))> _
    <Category("基本")> _
    <DisplayName("显示列")> _
    <PropertyOrder(5)> _
    <Description("批量设置要显示的列及其列宽，例如：日期|90|产品|120|客户|120|数量|60。")> _
    Public Property ColumnList As String
        Get
            Return TableControl.ColumnList
        End Get
        Set(ByVal value As String)
            TableControl.ColumnList = value
        End Set
    End Property

#End Region

#Region "Line20"

    ''' <summary>
    ''' DefaultValue with a type and a string converts the text to a Font through the Font type
    ''' converter. A table whose font equals that font therefore shows as unchanged. Overridable
    ''' lets a derived sheet replace how the font is applied.
    ''' </summary>
    <Category("外观")> _
    <PropertyOrder(1)>
    <MergableProperty(True)> _
<DisplayName("字体")> _
    <System.ComponentModel.DefaultValue(GetType(System.Drawing.Font), "宋体,9")> _
    Public Overridable Property Font() As System.Drawing.Font
        Get
            Return TableControl.Font
        End Get
        Set(ByVal value As System.Drawing.Font)
            TableControl.Font = value
        End Set
    End Property

    ''' <summary>
    ''' Maps straight onto the grid's RowHeadersVisible, so the row-number column's visibility lives
    ''' only on the grid.
    ''' </summary>
    <PropertyOrder(2)> _
    <Category("外观")> _
    <DisplayName("显示行号列")> _
        Public Property RowHeaderVisible() As Boolean
        Get
            Return Grid.RowHeadersVisible
        End Get
        Set(ByVal value As Boolean)
            Grid.RowHeadersVisible = value
        End Set
    End Property

    ''' <summary>
    ''' Forwarded to the table control, which owns how the check-box column is added or removed.
    ''' </summary>
    <PropertyOrder(3)> _
    <Category("外观")> _
    <DisplayName("显示复选框")> _
        Public Property ShowCheckBox() As Boolean
        Get
            Return TableControl.ShowCheckBox
        End Get
        Set(ByVal value As Boolean)
            TableControl.ShowCheckBox = value
        End Set
    End Property

    ''' <summary>
    ''' The getter turns the grid's border style back into the sheet's enum. None, SingleHorizontal
    ''' and SingleVertical map one to one, and any other style falls through to All. For example,
    ''' Single or Raised both read back as All.
    ''' </summary>
    <PropertyOrder(4)> _
    <Category("外观")> _
    <DisplayName("网格线")> _
    <System.ComponentModel.DefaultValue(GridLineDirectionEnum.None)> _
    Public Property GridLineDirection() As GridLineDirectionEnum
        Get
            Select Case Grid.CellBorderStyle
                Case DataGridViewCellBorderStyle.None : Return GridLineDirectionEnum.None
                Case DataGridViewCellBorderStyle.SingleHorizontal : Return GridLineDirectionEnum.Horizontal
                Case DataGridViewCellBorderStyle.SingleVertical : Return GridLineDirectionEnum.Vertical
            End Select
            Return GridLineDirectionEnum.All
        End Get
        Set(ByVal value As GridLineDirectionEnum)
            ' Turning the enum into a border style is left to the shared CellBorderOf, so its
            ' mapping and the Select Case above must be kept in step by hand. Otherwise a value
            ' set here can read back differently.
            Grid.CellBorderStyle = C1FlexDataGrid.CellBorderOf(value, 0)
        End Set
    End Property

    ''' <summary>
    ''' The grid itself holds the line colour. There is no field, so the sheet always shows the
    ''' grid's current colour.
    ''' </summary>
    <Category("外观")> _
    <DisplayName("网格线颜色")> _
    <PropertyOrder(5)> _
    Public Property GridColor() As Color
        Get
            Return Grid.GridColor
        End Get
        Set(ByVal Value As Color)
            Grid.GridColor = Value
        End Set
    End Property

    ''' <summary>
    ''' True selects FullRowSelect and False selects RowHeaderSelect. Only FullRowSelect reads as
    ''' True, so a grid left in CellSelect by other code reads False, and setting False then
    ''' switches it to RowHeaderSelect.
    ''' </summary>
    <DisplayName("整行突出")> _
    <PropertyOrder(5.1)> _
    <Category("外观")> _
    <Description("是否突出显示选定行")> _
    Public Property ListMode() As Boolean
        Get
            Return Grid.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        End Get
        Set(ByVal value As Boolean)
            Grid.SelectionMode = If(value, DataGridViewSelectionMode.FullRowSelect, DataGridViewSelectionMode.RowHeaderSelect)
        End Set
    End Property

    ''' <summary>
    ''' Forwarded to RecordGrid's own FocusRect setting.
    ''' </summary>
    <Category("外观")> _
    <DisplayName("显示焦点框")> _
    <PropertyOrder(5.11)> _
    <Description("是否显示焦点框")> _
    Public Property FocusRect() As Boolean
        Get
            Return Grid.FocusRect
        End Get
        Set(ByVal value As Boolean)
            Grid.FocusRect = value
        End Set
    End Property

    ''' <summary>
    ''' This writes the default cell style's selection colour, which applies to every selected cell.
    ''' A whole row shows it only when ListMode has put the grid in FullRowSelect, which matches the
    ''' list-mode wording of the description.
    ''' </summary>
    <PropertyOrder(6)> _
    <Category("外观")> _
    <DisplayName("选定行背景颜色")> _
    <Description("列表模式下的选定行背景颜色。")> _
    Public Property CurrentRowBackColor() As Color

        Get
            Return Grid.DefaultCellStyle.SelectionBackColor
        End Get
        Set(ByVal Value As Color)
            Grid.DefaultCellStyle.SelectionBackColor = Value
        End Set
    End Property

    ''' <summary>
    ''' Paired with CurrentRowBackColor and kept in the same default cell style, so both colours
    ''' follow the same selection mode.
    ''' </summary>
    <DisplayName("选定行字体颜色")> _
    <Category("外观")> _
    <Description("列表模式下的选定行字体颜色。")> _
    <PropertyOrder(7)> _
    Public Property CurrentRowForeColor() As Color

        Get
            Return Grid.DefaultCellStyle.SelectionForeColor
        End Get
        Set(ByVal Value As Color)
            Grid.DefaultCellStyle.SelectionForeColor = Value
        End Set
    End Property

    <Category("行为")> _
    <PropertyOrder(2)> _
    <DisplayName("可见")> _
    <MergableProperty(True)> _
    <System.ComponentModel.DefaultValue(True)> _
    Public Property Visible() As Boolean
        Get
            '页面未显示时控件的 Visible 也为 False: 记下设置的值
            Return _visible
        End Get
        Set(ByVal value As Boolean)
            ' The field is written first and the control second, so the remembered value stays
            ' correct even when the control cannot show itself yet. The getter never reads the
            ' control back.
            _visible = value
            Me._Holder.ChildControl.Visible = value
        End Set
    End Property
    ''' <summary>
    ''' It starts at True to agree with DefaultValue(True) on the property. A new sheet therefore
    ''' reports visible before anything is set.
    ''' </summary>
    Private _visible As Boolean = True

    ''' <summary>
    ''' MergableProperty(True) lets one edit set the left edge of every selected control at once.
    ''' Top, Width, Height, Anchor and Dock behave the same way. Left, Top, Width and Height act on the
    ''' designed grid in its holder, as the other controls' sheets do.
    ''' </summary>
    <MergableProperty(True)> _
    <Category("位置")> _
    <PropertyOrder(1)> _
    <DisplayName("左")> _
    Public Property Left() As Integer
        Get
            ' The position is reported in the holder's parent coordinates by adding the holder's
            ' offset to the child's offset. For example, with the holder at Left 100 and the child
            ' at 30 inside it, this returns 130.
            Return Me._Holder.Left + Me._Holder.ChildControl.Left
        End Get
        Set(ByVal value As Integer)
            ' This is the inverse of the getter. Setting 130 with the holder at 100 puts the child
            ' at 30. A value below the holder's Left gives the child a negative offset. The round
            ' trip holds only while the holder does not move between the read and the write.
            Me._Holder.ChildControl.Left = value - Me._Holder.Left
        End Set
    End Property


    <PropertyOrder(2)> _
    <DisplayName("上")> _
    <Category("位置")> _
    <MergableProperty(True)> _
    Public Property Top() As Integer
        Get
            ' The same offset arithmetic as Left, on the vertical axis. With the holder's Top at
            ' 40 and the child's Top at 12, this reads 52.
            Return Me._Holder.Top + Me._Holder.ChildControl.Top
        End Get
        Set(ByVal value As Integer)
            ' This subtracts the holder's Top, mirroring the getter, so writing back the value
            ' just read leaves the child where it was.
            Me._Holder.ChildControl.Top = value - Me._Holder.Top
        End Set
    End Property


    ''' <summary>
    ''' Sizes need no holder offset because they do not depend on position, so the child's own Width
    ''' is shown and set.
    ''' </summary>
    <DisplayName("宽")> _
    <MergableProperty(True)> _
    <Category("位置")> _
    <PropertyOrder(3)> _
    Public Property Width() As Integer
        Get
            Return Me._Holder.ChildControl.Width
        End Get
        Set(ByVal value As Integer)
            Me._Holder.ChildControl.Width = value
        End Set
    End Property

    <MergableProperty(True)> _
    <DisplayName("高")> _
    <Category("位置")> _
    <PropertyOrder(4)> _
    Public Property Height() As Integer
        Get
            Return Me._Holder.ChildControl.Height
        End Get
        Set(ByVal value As Integer)
            Me._Holder.ChildControl.Height = value
        End Set
    End Property


    ''' <summary>
    ''' Top or Left is the Windows Forms default anchor for a control, so a child whose anchor was
    ''' never changed shows as the default.
    ''' </summary>
    <Description("在调整容器大小时，使控件的指定边缘和容器边缘的距离保持不变。")> _
    <System.ComponentModel.DefaultValue(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left)> _
    <MergableProperty(True)> _
    <PropertyOrder(5)> _
    <DisplayName("锚定")> _
    <Category("位置")> _
    Public Property Anchor() As System.Windows.Forms.AnchorStyles
        Get
            Return Me._Holder.ChildControl.Anchor
        End Get
        Set(ByVal value As System.Windows.Forms.AnchorStyles)
            Me._Holder.ChildControl.Anchor = value
        End Set
    End Property


    ''' <summary>
    ''' In Windows Forms a Dock other than None makes the layout size and place the child itself.
    ''' Values set through Left, Top, Width, Height or Anchor are then overridden until Dock returns
    ''' to None.
    ''' </summary>
    <PropertyOrder(5.1)> _
    <DisplayName("停靠")> _
    <System.ComponentModel.DefaultValue(System.Windows.Forms.DockStyle.None)> _
    <MergableProperty(True)> _
    <Description("停靠到容器的指定边框。")> _
    <Category("位置")> _
        Public Property Dock() As System.Windows.Forms.DockStyle
        Get
            Return Me._Holder.ChildControl.Dock
        End Get
        Set(ByVal value As System.Windows.Forms.DockStyle)
            Me._Holder.ChildControl.Dock = value
        End Set
    End Property

    ''' <summary>
    ''' The auto-implemented property starts at True, in step with its DefaultValue(True). It is
    ''' only stored here and is read by whatever prints the window.
    ''' </summary>
    <PropertyOrder(10)> _
    <Category("输出")> _
    <DisplayName("允许打印")> _
    <Description("打印窗口时是否打印此控件。")> _
    <MergableProperty(True)> _
    <System.ComponentModel.DefaultValue(True)> _
    Public Property Printable() As Boolean = True

    ''' <summary>
    ''' Only stored; False is both the Boolean starting value and the declared default.
    ''' </summary>
    <Category("输出")> _
    <DisplayName("另起一页")> _
    <System.ComponentModel.DefaultValue(False)> _
    <Description("打印时是否从此控件开始另起一页。")> _
    <MergableProperty(True)> _
    <PropertyOrder(10.1)>
    Public Property NewPage() As Boolean

#End Region

    ''' <summary>
    ''' 设计的表格控件和其中的表格
    ''' </summary>
    Private ReadOnly Property TableControl() As CustomTable
        Get
            ' CType throws InvalidCastException when the child is not a CustomTable. Every
            ' property that goes through TableControl or Grid relies on the holder containing one.
            ' The cast is repeated on each access, so nothing goes stale if the child is replaced.
            Return CType(Me._Holder.ChildControl, CustomTable)
        End Get
    End Property

    Private ReadOnly Property Grid() As RecordGrid
        Get
            ' The grid is looked up through the cast on every call rather than cached, so it
            ' always belongs to the holder's current child.
            Return TableControl.Grid
        End Get
    End Property

#Region "修改的属性Begin"

    ''' <summary>
    ''' Stored only, with DefaultValue(0) matching the Integer starting value. The padding with
    ''' empty rows is done by the printing code that reads it.
    ''' </summary>
    <PropertyOrder(12)> _
    <Category("输出")> _
    <System.ComponentModel.DefaultValue(0)> _
    <Description("设置最少行数，不够自动补空行。")> _
<System.ComponentModel.DisplayName("最少行数")> _
    <MergableProperty(True)> _
    Public Property MinRows() As Integer

    ''' <summary>
    ''' Stored only. Per the description, 0 means no per-page limit, and 0 is also the starting
    ''' value, so an untouched table prints without one.
    ''' </summary>
    <PropertyOrder(12.1)> _
    <Description("设置每页最大打印行数，如果设为0，则不限制。")> _
    <Category("输出")> _
    <System.ComponentModel.DefaultValue(0)> _
    <System.ComponentModel.DisplayName("最大行数")> _
    <MergableProperty(True)> _
    Public Property MaxRows() As Integer

    ''' <summary>
    ''' A stored flag with no DefaultValue attribute, so the grid has no declared default to compare
    ''' it against.
    ''' </summary>
    <MergableProperty(True)> _
    <Category("输出")> _
    <DisplayName("打印行号")> _
    <PropertyOrder(13)> _
    Public Property PrintRowNumber() As Boolean

    ''' <summary>
    ''' From here on, each event property is auto-implemented and holds one EventString. CodeEditor
    ''' is used to edit the script, and IsEventProperty marks it apart from the plain settings.
    ''' Category letters A to N group the events, and PropertyOrder sorts them within each group.
    ''' </summary>
    <PropertyOrder(1)> _
    <HelpID("0605")> _
    <Category("A.编辑")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <Description("进入单元格，准备编辑的时候执行。")> _
    Public Property PrepareEdit() As EventString

    <Description("真正有了编辑单元格动作的时候执行，例如用户通过键盘输入内容，或者用鼠标单击了下拉按钮。")> _
    <Category("A.编辑")> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <IsEventProperty(True)> _
    <PropertyOrder(2)> _
    <HelpID("0615")> _
    Public Property StartEdit() As EventString

    ''' <summary>
    ''' Browsable(False) keeps this out of the property grid, but the property still holds its
    ''' value, so code can set or read it directly.
    ''' </summary>
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <System.ComponentModel.Browsable(False)> _
    <Category("A.编辑")> _
    <IsEventProperty(True)> _
    <Description("单元格真正进入编辑状态之前执行，此时编辑框(Editor)已经初始化，可以设置其属性。")> _
    <PropertyOrder(2.1)> _
    Public Property SetupEditor() As EventString

    <HelpID("0617")> _
    <Description("结束编辑单元格前执行，通常用于验证输入的内容。")> _
    <Category("A.编辑")> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <IsEventProperty(True)> _
    <PropertyOrder(3)> _
    Public Property ValidateEdit() As EventString

    <HelpID("0616")> _
    <Category("A.编辑")> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <PropertyOrder(4)> _
    <Description("结束编辑单元格后执行，通常用于执行一些特定的操作和计算。")> _
    <IsEventProperty(True)> _
    Public Property AfterEdit() As EventString

    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <Category("A.编辑")> _
    <HelpID("0619")> _
    <IsEventProperty(True)> _
    <Description("编辑框中内容发生变化时执行。")> _
    <PropertyOrder(4.1)> _
    Public Property ChangeEdit() As EventString

    <Category("A.编辑")> _
    <Description("在编辑框(Editor)输入一字符键时执行。")> _
    <PropertyOrder(4.2)> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <HelpID("0620")> _
    Public Property KeyPressEdit() As EventString

    <HelpID("0622")> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <Category("A.编辑")> _
    <IsEventProperty(True)> _
    <Description("在编辑状态时，按下一按键时执行。")> _
    <PropertyOrder(4.3)> _
    Public Property KeyDownEdit() As EventString

    <HelpID("0623")> _
    <Category("A.编辑")> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <IsEventProperty(True)> _
    <Description("在编辑状态时，松开一按键时执行。")> _
    <PropertyOrder(4.4)> _
    Public Property KeyUpEdit() As EventString

    <Description("单击单元格按钮后执行。")> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <PropertyOrder(4.5)> _
    <Category("A.编辑")>
    <IsEventProperty(True)> _
    <HelpID("0642")> _
    Public Property CellButtonClick() As EventString


    ''' <summary>
    ''' DisplayName repeats the property's own name, so the grid shows the identifier rather than a
    ''' translated label.
    ''' </summary>
    <Category("B.数据")> _
    <HelpID("0624")> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <IsEventProperty(True)> _
    <Description("某一列的内容变化前执行，通常用户验证该列内容。")> _
    <PropertyOrder(5)> _
    <DisplayName("DataColChanging")> _
    Public Property DataColChanging() As EventString

    <IsEventProperty(True)> _
    <Category("B.数据")> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <PropertyOrder(6)> _
    <HelpID("0625")> _
    <DisplayName("DataColChanged")> _
    <Description("某一列的内容变化后执行，通常用于执行一些特定的操作和计算。")> _
    Public Property DataColChanged() As EventString

    <PropertyOrder(6.1)> _
    <HelpID("0628")> _
    <Description("保存某一行之前执行，通常用于对数据进行保存前的验证！。")> _
    <IsEventProperty(True)> _
    <Category("B.数据")> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property BeforeSaveDataRow() As EventString

    ''' <summary>
    ''' Order 8.1 puts this ahead of DataRowAdding at 9 and DataRowAdded at 10, so the group reads
    ''' in the order the events occur.
    ''' </summary>
    <PropertyOrder(8.1)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <Description("增加行之前执行。")> _
    <IsEventProperty(True)> _
    <HelpID("0629")> _
    <Category("C.增加行")> _
    Public Property BeforeAddDataRow() As EventString

    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <Description("增加一行时执行，此时DataRow还处于孤立状态，并未真正增加到DataTable中。")> _
    <PropertyOrder(9)> _
    <Category("C.增加行")> _
    <HelpID("0630")> _
    <IsEventProperty(True)> _
    Public Property DataRowAdding() As EventString

    <IsEventProperty(True)> _
    <Description("增加一行后执行，此时DataRow已经真正增加到DataTable中。")> _
    <Category("C.增加行")> _
    <PropertyOrder(10)> _
    <HelpID("0631")> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property DataRowAdded() As EventString

    <IsEventProperty(True)> _
    <PropertyOrder(10.1)> _
    <Description("删除行之前执行。")> _
    <HelpID("0632")> _
    <Category("D.删除行")> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property BeforeDeleteDataRow() As EventString

    <Category("D.删除行")> _
    <Description("删除某一行时执行。")> _
    <PropertyOrder(11)> _
    <HelpID("0633")> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <IsEventProperty(True)> _
    Public Property DataRowDeleting() As EventString

    <Description("删除某一行之后执行。")> _
    <PropertyOrder(12)> _
    <IsEventProperty(True)> _
    <Category("D.删除行")> _
    <HelpID("0634")> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property DataRowDeleted() As EventString

    <Description("锁定行之前执行。")> _
    <PropertyOrder(13)> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <Category("E.锁定行")> _
    <HelpID("0635")> _
    Public Property BeforeLockDataRow() As EventString

    <IsEventProperty(True)> _
    <Description("锁定行之后执行。")> _
    <PropertyOrder(14)> _
    <HelpID("0636")> _
    <Category("E.锁定行")> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property AfterLockDataRow() As EventString

    <IsEventProperty(True)> _
    <Description("取消锁定行之前执行。")> _
    <Category("E.锁定行")> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <PropertyOrder(15)> _
    <HelpID("0637")> _
    Public Property BeforeUnlockDataRow() As EventString

    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <Category("E.锁定行")> _
    <PropertyOrder(16)> _
    <HelpID("0638")> _
    <IsEventProperty(True)> _
    <Description("取消锁定行之后执行。")> _
    Public Property AfterUnlockDataRow() As EventString

    ''' <summary>
    ''' Order 14 also appears in the row-locking group. Orders are compared within a category, so
    ''' the two values do not clash.
    ''' </summary>
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <IsEventProperty(True)> _
    <HelpID("0641")> _
    <Description("选择不同记录后执行，也就是Current属性发生变化后执行。")> _
    <PropertyOrder(14)> _
    <Category("F.选择")> _
    Public Property CurrentChanged() As EventString

    <HelpID("0640")> _
    <PropertyOrder(15)> _
    <Description("选择不同行后执行，也就是Position属性发生变化后执行")> _
    <IsEventProperty(True)>
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <Category("F.选择")> _
    Public Property PositionChanged() As EventString

    <IsEventProperty(True)> _
    <Category("F.选择")> _
    <Description("选择不同的单元格前执行，也就是表的RowSel、ColSel属性发生变化前执行。")> _
    <PropertyOrder(16)> _
    <HelpID("0644")> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property BeforeSelChange() As EventString

    <PropertyOrder(16.1)> _
    <Category("F.选择")> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <IsEventProperty(True)> _
    <HelpID("0645")> _
    <Description("选择不同的单元格后执行，也就是表的RowSel、ColSel属性发生变化后执行。")> _
    Public Property AfterSelChange() As EventString

    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <Description("选择不同的区域前执行，也就是表的TopRow、LeftCol、BottomRow、RightCol等属性发生变化前执行。")> _
    <HelpID("0646")> _
    <IsEventProperty(True)> _
    <PropertyOrder(17)> _
    <Category("F.选择")> _
    Public Property BeforeSelRangeChange() As EventString

    <PropertyOrder(17.1)> _
    <Category("F.选择")> _
    <IsEventProperty(True)> _
    <Description("选择不同的区域后执行，也就是表的TopRow、LeftCol、BottomRow、RightCol等属性发生变化后执行。")> _
    <HelpID("0647")> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property AfterSelRangeChange() As EventString

    ''' <summary>
    ''' Order 19 also appears on BeforeDragColumn, but that property sits in another category.
    ''' AfterCheckRow at 19.1 follows this one.
    ''' </summary>
    <IsEventProperty(True)> _
    <PropertyOrder(19)> _
    <Description("修改行复选框状态前执行。")> _
    <HelpID("1639")> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <Category("G.复选")>
    Public Property BeforeCheckRow() As EventString

    <HelpID("1640")> _
    <Description("修改行复选框状态后执行。")> _
    <Category("G.复选")> _
    <IsEventProperty(True)> _
    <PropertyOrder(19.1)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property AfterCheckRow() As EventString

    ''' <summary>
    ''' Although declared first, this sorts after BeforeMoveRow, whose order 17.9 puts it just ahead
    ''' of this 18.
    ''' </summary>
    <PropertyOrder(18)> _
    <IsEventProperty(True)> _
    <Category("H.调整")> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <HelpID("1847")> _
    <Description("移动行后执行。")> _
    Public Property AfterMoveRow() As EventString

    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <Description("移动行前执行。")> _
    <PropertyOrder(17.9)> _
    <Category("H.调整")> _
    <IsEventProperty(True)> _
    <HelpID("2271")> _
    Public Property BeforeMoveRow() As EventString

    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <HelpID("0648")> _
    <Description("拖动列之前发生。")> _
    <PropertyOrder(19)> _
    <Category("H.调整")> _
    Public Property BeforeDragColumn() As EventString

    <Category("H.调整")> _
<Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <HelpID("0649")> _
<IsEventProperty(True)> _
    <Description("拖动列之后发生。")> _
    <PropertyOrder(20)> _
    Public Property AfterDragColumn() As EventString

    <IsEventProperty(True)> _
    <Category("H.调整")> _
    <HelpID("0650")> _
    <PropertyOrder(21)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <Description("调整冻结区之前发生。")> _
    Public Property BeforeFreezeColumn() As EventString

    <Description("调整冻结区之后发生。")> _
    <HelpID("0651")> _
    <PropertyOrder(22)> _
    <IsEventProperty(True)> _
<Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <Category("H.调整")> _
    Public Property AfterFreezeColumn() As EventString

    <PropertyOrder(23)> _
<Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <Description("调整列宽之前发生。")> _
<IsEventProperty(True)>
    <Category("H.调整")> _
<HelpID("0652")> _
    Public Property BeforeResizeColumn() As EventString

    <Description("调整列宽之后发生。")> _
    <PropertyOrder(24)> _
    <Category("H.调整")> _
    <HelpID("0653")> _
<Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
        <IsEventProperty(True)> _
    Public Property AfterResizeColumn() As EventString

    <Description("调整行高之前发生。")> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <HelpID("0654")> _
    <PropertyOrder(25)> _
    <IsEventProperty(True)> _
    <Category("H.调整")> _
    Public Property BeforeResizeRow() As EventString

    <PropertyOrder(26)> _
    <Category("H.调整")> _
    <Description("调整行高之后发生。")> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <HelpID("0655")> _
        <IsEventProperty(True)> _
    Public Property AfterResizeRow() As EventString

    ''' <summary>
    ''' Stored like the other scripts. The description's warning matters because this script runs
    ''' once per cell drawn, so anything slow here multiplies across the whole visible grid.
    ''' </summary>
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <PropertyOrder(28)> _
    <Description("绘制某一单元格的时候执行，该事件执行非常频繁，对性能影响极大，代码必需简洁高效,不能有耗时的计算和操作。")> _
    <Category("I.绘制")> _
    <IsEventProperty(True)> _
    <HelpID("0656")> _
    Public Property DrawCell() As EventString

    <IsEventProperty(True)> _
    <PropertyOrder(28.1)> _
    <Category("I.绘制")> _
<Description("绘制某一行之前执行，通常用于动态设置行高。")> _
<HelpID("1952")> _
<Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property BeforeDrawRow() As EventString

    <Category("J.加载")> _
    <HelpID("2057")> _
    <Description("重新加载数据之前执行。")> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <PropertyOrder(29)> _
    <IsEventProperty(True)> _
    Public Property BeforeLoad() As EventString

    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <HelpID("2058")> _
    <Description("重新加载数据之后执行。")> _
    <PropertyOrder(30)> _
        <Category("J.加载")> _
        <IsEventProperty(True)> _
    Public Property AfterLoad() As EventString

    <Description("筛选数据之前执行。")> _
    <HelpID("2059")> _
    <Category("K.筛选")> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <IsEventProperty(True)> _
    <PropertyOrder(31)> _
    Public Property BeforeFilter() As EventString

    <IsEventProperty(True)> _
    <PropertyOrder(32)> _
    <Category("K.筛选")> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <Description("筛选数据之后执行。")> _
    <HelpID("2060")> _
    Public Property AfterFilter() As EventString

    <HelpID("2061")> _
    <IsEventProperty(True)> _
    <Category("L.排序")> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <Description("数据排序之前执行。")> _
    <PropertyOrder(33)> _
    Public Property BeforeSort() As EventString

    <IsEventProperty(True)> _
    <HelpID("2062")> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <Category("L.排序")> _
    <Description("数据排序之后执行。")> _
    <PropertyOrder(34)> _
    Public Property AfterSort() As EventString

    ''' <summary>
    ''' Click below also has order 37, so order alone does not decide which of the two is listed
    ''' first.
    ''' </summary>
    <PropertyOrder(37)> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <Description("双击单元格后执行。")> _
    <Category("M.鼠标与键盘")> _
    <HelpID("1499")> _
    Public Property DoubleClick() As EventString

    <PropertyOrder(37)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <IsEventProperty(True)> _
    <Category("M.鼠标与键盘")> _
    <HelpID("")> _
    <Description("单击单元格后执行。")> _
    Public Property Click() As EventString

    ''' <summary>
    ''' MouseLeaveCell also has order 37.5, so the pair ties on order, as Click and DoubleClick do.
    ''' </summary>
    <HelpID("2678")> _
    <Category("M.鼠标与键盘")> _
    <PropertyOrder(37.5)> _
    <Description("鼠标进入某个单元格的时候执行。")> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <IsEventProperty(True)> _
    Public Property MouseEnterCell() As EventString

    <Description("鼠标离开某个单元格的时候执行。")> _
    <Category("M.鼠标与键盘")> _
    <IsEventProperty(True)> _
    <PropertyOrder(37.5)> _
    <HelpID("2679")> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property MouseLeaveCell() As EventString

    <HelpID("1642")> _
    <Category("M.鼠标与键盘")> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <Description("压下按键时执行")> _
    <PropertyOrder(38)> _
    <IsEventProperty(True)> _
    Public Property KeyDown() As EventString

    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <PropertyOrder(39)> _
    <Description("松开按键执行")> _
    <Category("M.鼠标与键盘")> _
    <HelpID("1643")> _
    Public Property KeyUp() As EventString

    ''' <summary>
    ''' Order 35.1 puts this ahead of BeforeShowContextMenu at 36 in the same miscellaneous group.
    ''' </summary>
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <PropertyOrder(35.1)>
    <Category("N.杂项")> _
    <Description("向图片列或文件列添加文件的时候执行。")> _
    <HelpID("2210")> _
    <IsEventProperty(True)> _
    Public Property BeforeAttachFile() As EventString

    <Description("显示快捷菜单之前执行，可以在此禁止显示快捷菜单，或更改要显示的快捷菜单。")> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <PropertyOrder(36)> _
    <Category("N.杂项")> _
    <HelpID("0662")> _
    <IsEventProperty(True)> _
    Public Property BeforeShowContextMenu() As EventString

    ''' <summary>
    ''' Unlike the other event properties, this one has an explicit field, but it behaves the same
    ''' way: whatever is assigned is returned unchanged, including Nothing.
    ''' </summary>
    <Description("滚动表格后执行")> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <HelpID("2357")> _
    <IsEventProperty(True)> _
    <Category("N.杂项")> _
    <PropertyOrder(40)> _
    Public Property AfterScroll() As EventString
        Get
            Return _afterScroll
        End Get
        Set(ByVal value As EventString)
            _afterScroll = value
        End Set
    End Property
    ''' <summary>
    ''' The storage behind AfterScroll. The auto-implemented event properties above keep their
    ''' values in their own hidden fields, not here.
    ''' </summary>
    Private _afterScroll As EventString
#End Region

    ''' <summary>
    ''' There are fifty-seven EventString fields, numbered 01 to 57. They are separate from the
    ''' storage of the event properties above, so assigning an event property does not change any of
    ''' them.
    ''' </summary>
    Private _eventScript01 As EventString
    Private _eventScript02 As EventString
    Private _eventScript03 As EventString
    Private _eventScript04 As EventString
    Private _eventScript05 As EventString
    Private _eventScript06 As EventString
    Private _eventScript07 As EventString
    Private _eventScript08 As EventString
    Private _eventScript09 As EventString
    Private _eventScript10 As EventString
    Private _eventScript11 As EventString
    Private _eventScript12 As EventString
    Private _eventScript13 As EventString
    Private _eventScript14 As EventString
    Private _eventScript15 As EventString
    Private _eventScript16 As EventString
    Private _eventScript17 As EventString
    Private _eventScript18 As EventString
    Private _eventScript19 As EventString
    Private _eventScript20 As EventString
    Private _eventScript21 As EventString
    Private _eventScript22 As EventString
    Private _eventScript23 As EventString
    Private _eventScript24 As EventString
    Private _eventScript25 As EventString
    Private _eventScript26 As EventString
    Private _eventScript27 As EventString
    Private _eventScript28 As EventString
    Private _eventScript29 As EventString
    Private _eventScript30 As EventString
    Private _eventScript31 As EventString
    Private _eventScript32 As EventString
    Private _eventScript33 As EventString
    Private _eventScript34 As EventString
    Private _eventScript35 As EventString
    Private _eventScript36 As EventString
    Private _eventScript37 As EventString
    Private _eventScript38 As EventString
    Private _eventScript39 As EventString
    Private _eventScript40 As EventString
    Private _eventScript41 As EventString
    Private _eventScript42 As EventString
    Private _eventScript43 As EventString
    Private _eventScript44 As EventString
    Private _eventScript45 As EventString
    Private _eventScript46 As EventString
    Private _eventScript47 As EventString
    Private _eventScript48 As EventString
    Private _eventScript49 As EventString
    Private _eventScript50 As EventString
    Private _eventScript51 As EventString
    Private _eventScript52 As EventString
    Private _eventScript53 As EventString

    Private _eventScript54 As EventString

    Private _eventScript55 As EventString

    Private _eventScript56 As EventString

    Private _eventScript57 As EventString

End Class
