Option Compare Text

Imports System.ComponentModel
Imports C1.Win.C1Input

''' <summary>
''' Property-grid model of a checked combo box. Category groups the entries and PropertyOrder sorts
''' them within each group, so the order of declarations here does not decide what the grid shows.
''' </summary>
Friend Class CheckedComboBoxProperty
    Inherits ControlPropertyBase
    ''' <summary>
    ''' The live drop-down control that this model drives. Many properties keep no field of their
    ''' own and read and write it directly, so for those the value lives only on the control. The
    ''' setters that cast it to CustomCheckedComboBox need it to be that type, or the cast throws
    ''' InvalidCastException. Any property that touches it needs it assigned first.
    ''' </summary>
    Private _Extender As C1DropDownControl
    ''' <summary>
    ''' Backing store for Value. The getter returns this field rather than reading back from the
    ''' control, so the grid shows what was last assigned here even if the control later changes its
    ''' own value.
    ''' </summary>
    Private m_Value As String
    Private m_BindingField As String
    Private m_ReadOnly As BooleanEnum
    Private m_ComboList As String
    Private m_AllowEditValue As Boolean
    Private m_Separator As Char
    Private m_DataSource As String
    Private m_MultiColumn As Boolean
    Private m_ColumnWidth As Integer
    Private m_DisplayMember As String
    Private m_ValueMember As String
    Private m_DataFilter As String
    Private m_EditMask As String
    Private m_DropDownWidth As Integer
    Private m_DropDownHeight As Integer
    Private m_MaxDropDownItems As Integer
    Private m_CheckOnClick As Boolean
    Private m_SelectedIndexChanged As EventString
    Private m_TextChanged As EventString
    Private m_ListItemFormat As EventString
    Private m_ValueChanged As EventString
    Private m_FormatString As String
    Private m_ImeMode As BooleanEnum
    Private m_TrimStart As Boolean
    Private m_TrimEnd As Boolean

#Region "属性实现"
#Region "基本"

    ''' <summary>
    ''' MergableProperty(False) keeps this entry out of the grid when several controls are selected,
    ''' so one name cannot be typed into all of them at once.
    ''' </summary>
    <DisplayName("名称"), MergableProperty(False), Category("基本"), PropertyOrder(1)> _
    Public Overrides Property Name() As String

    ''' <summary>
    ''' Order 2.2 places the initial value between BindingField (2.1) and ReadOnly (2.3).
    ''' </summary>
    <DisplayName("初始值"), Category("基本"), PropertyOrder(2.2), MergableProperty(True)> _
    Public Property Value() As String
        Get
            ' Returns the stored copy, not _Extender.Value.
            Return m_Value
        End Get
        Set(ByVal value As String)
            ' The field is written before the control. If the control rejects the value and
            ' throws, the field already holds the new value.
            m_Value = value
            _Extender.Value = value
        End Set
    End Property

    ''' <summary>
    ''' Auto-property that is only stored and never pushed to the control.
    ''' BindingFieldPropertyEditor supplies the drop-down editor the grid opens for it.
    ''' </summary>
    <DisplayName("绑定到"), Category("基本"), Editor(GetType(BindingFieldPropertyEditor), GetType(System.Drawing.Design.UITypeEditor)), MergableProperty(False), PropertyOrder(2.1)> _
    Public Property BindingField() As String

    ''' <summary>
    ''' DefaultValue(0) means the enum member whose underlying value is 0 is treated as the default,
    ''' so the grid shows any other choice as changed.
    ''' </summary>
    <DisplayName("只读"), Category("基本"), MergableProperty(True), Description("禁止用户修改。"), DefaultValue(0), PropertyOrder(2.3)> _
    Public Property [ReadOnly]() As BooleanEnum
        Get
            Return m_ReadOnly
        End Get
        Set(ByVal value As BooleanEnum)
            ' The setting is stored first and then handed to SetReadOnly. The getter therefore
            ' reports the stored value whatever SetReadOnly does with the control.
            m_ReadOnly = value
            SetReadOnly(value)
        End Set
    End Property

#End Region

#Region "外观"

    ''' <summary>
    ''' Has no backing field; both get and set go straight to the control. DefaultValue(0)
    ''' corresponds to HorizontalAlignment.Left, whose underlying value is 0.
    ''' </summary>
    <DisplayName("文本位置"), Category("外观"), MergableProperty(True), DefaultValue(0), PropertyOrder(0.1)> _
    Public Property TextAlign() As HorizontalAlignment
        Get
            Return _Extender.TextAlign
        End Get
        Set(ByVal value As HorizontalAlignment)
            _Extender.TextAlign = value
        End Set
    End Property

    ''' <summary>
    ''' Like TextAlign, this passes straight through to the control. The default is given as the
    ''' integer 2 and is matched against the enum's underlying value.
    ''' </summary>
    <DisplayName("边框"), Category("外观"), DefaultValue(2), PropertyOrder(0.4), MergableProperty(True)> _
    Public Property BorderStyle() As BorderStyle
        Get
            Return _Extender.BorderStyle
        End Get
        Set(ByVal value As BorderStyle)
            _Extender.BorderStyle = value
        End Set
    End Property

#End Region

#Region "列表项目"

    ''' <summary>
    ''' ComboList, DataSource, DisplayMember, ValueMember and DataFilter are all non-mergable, so
    ''' each control keeps its own list source when several are selected.
    ''' </summary>
    <DisplayName("自定义项目"), Category("列表项目"), Editor(GetType(CombolistEditor), GetType(System.Drawing.Design.UITypeEditor)), MergableProperty(False), PropertyOrder(1)> _
    Public Property ComboList() As String

    ''' <summary>
    ''' DataTableSelector is the converter that offers the choice of table names in the grid. The
    ''' name is stored as plain text.
    ''' </summary>
    <DisplayName("数据表"), Category("列表项目"), TypeConverter(GetType(DataTableSelector)), MergableProperty(False), Description("候选项目来源表"), PropertyOrder(2)> _
    Public Property DataSource() As String

    ''' <summary>
    ''' DataColumnSelecter offers the column choices for the column shown in the list. The setting
    ''' is stored only here.
    ''' </summary>
    <DisplayName("显示列"), Category("列表项目"), TypeConverter(GetType(DataColumnSelecter)), MergableProperty(False), PropertyOrder(3)> _
    Public Property DisplayMember() As String

    ''' <summary>
    ''' Chooses the column whose values are written back, as opposed to DisplayMember, which chooses
    ''' what the user sees. It uses the same converter.
    ''' </summary>
    <DisplayName("取值列"), Category("列表项目"), TypeConverter(GetType(DataColumnSelecter)), MergableProperty(False), PropertyOrder(4)> _
    Public Property ValueMember() As String

    ''' <summary>
    ''' Filter expression built with ExpressionEditor. Its description limits it to lists that come
    ''' from a table, not to ComboList entries.
    ''' </summary>
    <DisplayName("过滤条件"), Category("列表项目"), Editor(GetType(ExpressionEditor), GetType(System.Drawing.Design.UITypeEditor)), MergableProperty(False), Description("下拉列表来自于数据表时，可用此属性设置过滤条件！"), PropertyOrder(5)> _
    Public Property DataFilter() As String

    ''' <summary>
    ''' A single Char that defaults to a comma, so a separator longer than one character cannot be
    ''' stored.
    ''' </summary>
    <DisplayName("分隔符"), Category("列表项目"), MergableProperty(True), DefaultValue(","c), Description("用于分隔值的符号"), PropertyOrder(6)> _
    Public Property Separator() As Char
        Get
            ' Has no field; the separator is held by the control itself, reached through the
            ' CustomCheckedComboBox cast.
            Return CType(_Extender, CustomCheckedComboBox).Separator
        End Get
        Set(ByVal value As Char)
            CType(_Extender, CustomCheckedComboBox).Separator = value
        End Set
    End Property

    <DisplayName("多列显示"), Category("列表项目"), MergableProperty(True), DefaultValue(False), Description("是否分多列显示项目。"), PropertyOrder(7)> _
    Public Property MultiColumn() As Boolean
        Get
            Return m_MultiColumn
        End Get
        Set(ByVal value As Boolean)
            ' Stored here and then copied to the control, so the getter does not depend on reading
            ' the control back.
            m_MultiColumn = value
            CType(_Extender, CustomCheckedComboBox).MultiColumn = value
        End Set
    End Property

    ''' <summary>
    ''' Width of each column when MultiColumn is on. The default of 0 is passed to the control
    ''' unchanged.
    ''' </summary>
    <DisplayName("每列宽度"), Category("列表项目"), MergableProperty(True), Description("设置多列显示时，各列的宽度。"), DefaultValue(0), PropertyOrder(8)> _
    Public Property ColumnWidth() As Integer
        Get
            Return m_ColumnWidth
        End Get
        Set(ByVal value As Integer)
            m_ColumnWidth = value
            CType(_Extender, CustomCheckedComboBox).ColumnWidth = value
        End Set
    End Property

    ''' <summary>
    ''' The description promises a default width at 0 and a minimum of 130. This setter does no
    ''' clamping, so for example 50 is stored and sent to the control as 50.
    ''' </summary>
    <DisplayName("下拉宽度"), Category("列表项目"), MergableProperty(True), Description("指定下拉列表的宽度，设为0使用默认宽度，最小宽度为130"), DefaultValue(0), PropertyOrder(9)> _
    Public Property DropDownWidth() As Integer
        Get
            Return m_DropDownWidth
        End Get
        Set(ByVal value As Integer)
            m_DropDownWidth = value
            CType(_Extender, CustomCheckedComboBox).DropDownWidth = value
        End Set
    End Property

    ''' <summary>
    ''' Like DropDownWidth, the value is passed through unclamped. Its description says it matters
    ''' only when MultiColumn is on.
    ''' </summary>
    <DisplayName("下拉高度"), Category("列表项目"), MergableProperty(True), Description("指定下拉列表的高度，设为0使用默认高度，最小高度为52，仅在多列显示的时候有效"), DefaultValue(0), PropertyOrder(10)> _
    Public Property DropDownHeight() As Integer
        Get
            Return m_DropDownHeight
        End Get
        Set(ByVal value As Integer)
            m_DropDownHeight = value
            CType(_Extender, CustomCheckedComboBox).DropDownHeight = value
        End Set
    End Property

    ''' <summary>
    ''' Backed by _maxDropDownItems rather than m_MaxDropDownItems. Its description says it applies
    ''' only to single-column display.
    ''' </summary>
    <DisplayName("最多显示项目数"), Category("列表项目"), MergableProperty(True), Description("每次最多显示的下拉项目数，超出范围的项目需要滚动才能显示，仅在单列显示的时候有效"), DefaultValue(11), PropertyOrder(11)> _
    Public Property MaxDropDownItems() As Integer
        Get
            Return _maxDropDownItems
        End Get
        Set(ByVal value As Integer)
            _maxDropDownItems = value
            CType(_Extender, CustomCheckedComboBox).MaxDropDownItems = value
        End Set
    End Property
    ''' <summary>
    ''' Starts at 11 to match DefaultValue(11), so a new instance shows this entry as unchanged in
    ''' the grid.
    ''' </summary>
    Private _maxDropDownItems As Integer = 11

    ''' <summary>
    ''' The getter reads through the C1DropDownControl type without a cast, while the setter goes
    ''' through the CustomCheckedComboBox cast. The value is kept only on the control.
    ''' </summary>
    <DisplayName("允许直接输入"), Category("列表项目"), MergableProperty(True), Description("允许用户直接输入不在列表项目中的值"), DefaultValue(True), PropertyOrder(12)> _
    Public Property AllowEditValue() As Boolean
        Get
            Return _Extender.AllowEditValue
        End Get
        Set(ByVal value As Boolean)
            CType(_Extender, CustomCheckedComboBox).AllowEditValue = value
        End Set
    End Property

    ''' <summary>
    ''' Auto-property that starts at True to agree with its DefaultValue. It is only stored and is
    ''' not sent to the control.
    ''' </summary>
    <DisplayName("自动选中"), Category("列表项目"), MergableProperty(True), Description("复选框是否在首次单击某项时切换。"), DefaultValue(True), PropertyOrder(13)> _
    Public Property CheckOnClick() As Boolean = True

#End Region

#Region "输入控制"

    ''' <summary>
    ''' Stored only; the mask is not applied to the control from here.
    ''' </summary>
    <DisplayName("输入掩码"), Category("输入控制"), MergableProperty(True), PropertyOrder(2)> _
    Public Property EditMask() As String

    ''' <summary>
    ''' Maps onto the control's CustomFormat, so the format string lives on the control and not in
    ''' m_FormatString.
    ''' </summary>
    <DisplayName("格式符号"), Category("输入控制"), MergableProperty(True), PropertyOrder(2.1)> _
    Public Property FormatString() As String
        Get
            Return _Extender.CustomFormat
        End Get
        Set(ByVal value As String)
            _Extender.CustomFormat = value
        End Set
    End Property

    ''' <summary>
    ''' Stored only, and typed as BooleanEnum rather than the Windows Forms ImeMode enum. The
    ''' default is its zero member.
    ''' </summary>
    <DisplayName("中文输入"), Category("输入控制"), MergableProperty(True), PropertyOrder(3), DefaultValue(0)> _
    Public Property ImeMode() As BooleanEnum

    ''' <summary>
    ''' The grid treats 32767 as the default, so only other values show as changed and can be reset.
    ''' </summary>
    <DisplayName("最大长度"), Category("输入控制"), MergableProperty(True), DefaultValue(32767), Description("允许用户输入的最大字符数。"), PropertyOrder(5)> _
    Public Property MaxLength() As Integer
        Get
            ' Read from the control each time, so the grid shows whatever limit the control
            ' currently holds.
            Return _Extender.MaxLength
        End Get
        Set(ByVal value As Integer)
            _Extender.MaxLength = value
        End Set
    End Property

    ''' <summary>
    ''' Passes straight through to the control; the grid treats False as the default.
    ''' </summary>
    <DisplayName("删除前空格"), Category("输入控制"), MergableProperty(True), DefaultValue(False), PropertyOrder(8)> _
    Public Property TrimStart() As Boolean
        Get
            Return _Extender.TrimStart
        End Get
        Set(ByVal value As Boolean)
            _Extender.TrimStart = value
        End Set
    End Property

    ''' <summary>
    ''' TrimEnd defaults to True and TrimStart to False, so by default only trailing spaces are
    ''' removed.
    ''' </summary>
    <DisplayName("删除尾空格"), Category("输入控制"), MergableProperty(True), DefaultValue(True), PropertyOrder(9)> _
    Public Property TrimEnd() As Boolean
        Get
            Return _Extender.TrimEnd
        End Get
        Set(ByVal value As Boolean)
            _Extender.TrimEnd = value
        End Set
    End Property

    ''' <summary>
    ''' DefaultValue(0) corresponds to CharacterCasing.Normal, so Upper and Lower show as changed.
    ''' </summary>
    <DisplayName("大小写转换"), Category("输入控制"), MergableProperty(True), DefaultValue(0), Description("否在字符键入时修改其大小写格式。"), PropertyOrder(10)> _
    Public Property [CharacterCasing]() As System.Windows.Forms.CharacterCasing
        Get
            Return _Extender.CharacterCasing
        End Get
        Set(ByVal value As System.Windows.Forms.CharacterCasing)
            _Extender.CharacterCasing = value
        End Set
    End Property

    ''' <summary>
    ''' Passes through to the C1 control; the zero member of InitialSelectionEnum is treated as the
    ''' default.
    ''' </summary>
    <DisplayName("初始光标位置"), Category("输入控制"), MergableProperty(True), DefaultValue(0), PropertyOrder(11)> _
    Public Property InitialSelection() As InitialSelectionEnum
        Get
            Return _Extender.InitialSelection
        End Get
        Set(ByVal value As InitialSelectionEnum)
            _Extender.InitialSelection = value
        End Set
    End Property


#End Region

#Region "事件"

    ''' <summary>
    ''' The fractional orders 0.1, 0.3 and 0.4 sort the three events within the group.
    ''' </summary>
    <Category("事件"), IsEventProperty(True), Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), HelpID("0937"), Description("选择不同项目后执行。"), PropertyOrder(0.1)> _
    Public Property SelectedIndexChanged() As EventString

    ''' <summary>
    ''' Auto-property holding the script text that CodeEditor edits. HelpID links the entry to its
    ''' help topic.
    ''' </summary>
    <Category("事件"), IsEventProperty(True), Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), HelpID("0768"), Description("内容改变后执行"), PropertyOrder(0.3)> _
    Public Property TextChanged() As EventString

    ''' <summary>
    ''' Only a setter exists, so the assigned script is stored in m_ListItemFormat but cannot be
    ''' read back through this property.
    ''' </summary>
    <IsEventProperty(True), Category("事件"), Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), HelpID("0938"), Description("格式化列表项目显示值的时候执行！"), PropertyOrder(0.4)> _
    Public Property ListItemFormat() As EventString
        Get
            ' Returns the script stored in the field; it is never passed to the control.
            Return m_ListItemFormat
        End Get
        Set(ByVal value As EventString)
            ' The script is only kept here; applying it is left to whatever consumes this model.
            m_ListItemFormat = value
        End Set
    End Property

#End Region

#End Region

End Class
