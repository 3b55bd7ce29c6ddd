' Exposes the design-time settings of a drop-down input control to a property grid, with Chinese
' categories and display names given through System.ComponentModel attributes. The wrapped control
' is declared as a C1DropDownControl, but the list-layout setters cast it to CustomComboBox before
' writing, so it has to be that type. Most settings are kept in a private field whose getter
' answers the grid, and many setters also copy the value into the control. TextAlign, BorderStyle,
' MaxLength, CharacterCasing and InitialSelection keep no copy and read the live control.
' BindingField, the item list, table, columns, filter, AutoComplete, ImeMode and the event scripts
' are only stored.
Option Compare Text
Imports System.ComponentModel

Friend Class ComboboxProperty
    Inherits ControlPropertyBase

    ''' <summary>
    ''' Declared as the C1 base type. The MultiColumn, ColumnWidth, DropDownWidth, DropDownHeight
    ''' and MaxDropDownItems setters cast it with CType, which throws InvalidCastException unless
    ''' the object is a CustomComboBox.
    ''' </summary>
    Private _Combobox As C1.Win.C1Input.C1DropDownControl

    ''' <summary>
    ''' Kept as text. The setter also hands the same string to the control's Value, and the getter
    ''' returns this copy, not the control's current Value.
    ''' </summary>
    Private _Value As String

    Private _BindingField As String

    Private _ReadOnly As BooleanEnum

    ''' <summary>
    ''' Starts True to match AllowEditValue's DefaultValue(True); this class updates the control
    ''' only in the setter.
    ''' </summary>
    Private _AllowEditValue As Boolean = True

    Private _AutoComplete As Boolean

    Private _ComboList As String

    Private _DisplayMember As String

    Private _ValueMember As String

    Private _DataSource As String

    Private _DataFilter As String

    Private _EditMask As String

    ''' <summary>
    ''' These five fields answer the getters of the list-layout properties. If CustomComboBox
    ''' changes a value it receives, the grid still shows the value that was typed.
    ''' </summary>
    Private _MultiColumn As Boolean

    Private _ColumnWidth As Integer

    Private _DropDownWidth As Integer

    Private _DropDownHeight As Integer

    Private _MaxDropDownItems As Integer = 11

    Private _TextChanged As EventString

    Private _ValueChanged As EventString

    Private _ListItemFormat As EventString

    Private _SelectedIndexChanged As EventString

    Private _FormatString As String

    Private _ImeMode As BooleanEnum

    Private _TrimStart As Boolean

    ''' <summary>
    ''' TrimEnd starts True and TrimStart False, matching their DefaultValue attributes, so by
    ''' default only trailing spaces are set for removal.
    ''' </summary>
    Private _TrimEnd As Boolean = True

    Private _ReservedEvent1 As EventString

    Private _ReservedEvent2 As EventString

    ''' <summary>
    ''' Overridden only to give Name a grid display name, category and order; both accessors go
    ''' straight to the base implementation.
    ''' </summary>
    <DisplayName("名称"), PropertyOrderAttribute(1), Category("基本")> _
    Public Overrides Property Name() As String
        Get
            Return MyBase.Name
        End Get
        Set(ByVal value As String)
            MyBase.Name = value
        End Set
    End Property
    ''' <summary>
    ''' DefaultValue("") makes an empty string the grid's default, so Reset sets Value to "" and
    ''' pushes that into the control as well.
    ''' </summary>
    <Category("基本"), PropertyOrderAttribute(2.2), DisplayName("初始值"), DefaultValue(""), MergableProperty(False)> _
    Public Property Value() As String
        Get
            Return _Value
        End Get
        Set(ByVal value As String)
            _Value = value
            _Combobox.Value = value
        End Set
    End Property
    ''' <summary>
    ''' Stored only. Unlike the list box property classes, the control's Tag is not given the field
    ''' name here.
    ''' </summary>
    <MergableProperty(False), PropertyOrderAttribute(2.1), Editor(GetType(BindingFieldPropertyEditor), GetType(System.Drawing.Design.UITypeEditor)), Category("基本"), DisplayName("绑定到")> _
    Public Property BindingField() As String
        Get
            Return _BindingField
        End Get
        Set(ByVal value As String)
            _BindingField = value
        End Set
    End Property
    <PropertyOrderAttribute(2.3), Category("基本"), DisplayName("只读"), DefaultValue(0), Description("禁止用户修改。"), MergableProperty(True)> _
    Public Property [ReadOnly]() As BooleanEnum
        Get
            Return _ReadOnly
        End Get
        Set(ByVal value As BooleanEnum)
            ' Set before SetReadOnly, so the getter already returns the new choice while that call
            ' runs.
            _ReadOnly = value
            SetReadOnly(value)
        End Set
    End Property
    ''' <summary>
    ''' Pass-through like BorderStyle, MaxLength, CharacterCasing and InitialSelection. No copy is
    ''' kept, so these always show the live control's value.
    ''' </summary>
    <PropertyOrderAttribute(0.1), DefaultValue(0), MergableProperty(True), Category("外观"), DisplayName("文本位置")> _
    Public Property TextAlign() As System.Windows.Forms.HorizontalAlignment
        Get
            Return _Combobox.TextAlign
        End Get
        Set(ByVal value As System.Windows.Forms.HorizontalAlignment)
            _Combobox.TextAlign = value
        End Set
    End Property
    <PropertyOrderAttribute(0.4), DisplayName("边框"), MergableProperty(True), Category("外观"), DefaultValue(2)> _
    Public Property BorderStyle() As System.Windows.Forms.BorderStyle
        Get
            Return _Combobox.BorderStyle
        End Get
        Set(ByVal value As System.Windows.Forms.BorderStyle)
            _Combobox.BorderStyle = value
        End Set
    End Property
    ''' <summary>
    ''' Stored and pushed to the control. Per its description, True lets users type values that are
    ''' not in the list.
    ''' </summary>
    <PropertyOrderAttribute(13), Category("列表项目"), DefaultValue(True), MergableProperty(True), Description("允许用户直接输入不在列表项目中的值"), DisplayName("允许直接输入")> _
    Public Property AllowEditValue() As Boolean
        Get
            Return _AllowEditValue
        End Get
        Set(ByVal value As Boolean)
            _AllowEditValue = value
            _Combobox.AllowEditValue = value
        End Set
    End Property
    ''' <summary>
    ''' Only stored; nothing here passes it to the control, and MergableProperty(False) hides it
    ''' when several controls are selected.
    ''' </summary>
    <DisplayName("启用输入助手"), DefaultValue(False), Description("在手工输入的时候，是否启用输入助手，以提高用户输入效率。"), Category("列表项目"), MergableProperty(False), PropertyOrderAttribute(13.1)> _
    Public Property AutoComplete() As Boolean
        Get
            Return _AutoComplete
        End Get
        Set(ByVal value As Boolean)
            _AutoComplete = value
        End Set
    End Property
    ''' <summary>
    ''' Unlike the list box classes, MergableProperty(True) here lets the grid show the item list
    ''' for several selected combo boxes and set one list on all of them.
    ''' </summary>
    <Category("列表项目"), DisplayName("自定义项目"), MergableProperty(True), Editor(GetType(CombolistEditor), GetType(System.Drawing.Design.UITypeEditor)), PropertyOrderAttribute(2)> _
    Public Property ComboList() As String
        Get
            Return _ComboList
        End Get
        Set(ByVal value As String)
            _ComboList = value
        End Set
    End Property
    ''' <summary>
    ''' Stored only, as is ValueMember below; neither is given to the control in this class, unlike
    ''' the list box property classes.
    ''' </summary>
    <Category("列表项目"), TypeConverterAttribute(GetType(DataColumnSelecter)), DisplayName("显示列"), MergableProperty(False), PropertyOrderAttribute(4)> _
    Public Property DisplayMember() As String
        Get
            Return _DisplayMember
        End Get
        Set(ByVal value As String)
            _DisplayMember = value
        End Set
    End Property
    <TypeConverterAttribute(GetType(DataColumnSelecter)), DisplayName("取值列"), MergableProperty(False), Category("列表项目"), PropertyOrderAttribute(5)> _
    Public Property ValueMember() As String
        Get
            Return _ValueMember
        End Get
        Set(ByVal value As String)
            _ValueMember = value
        End Set
    End Property
    ''' <summary>
    ''' A table name, not a data object. DataTableSelector supplies the choices; the running window
    ''' takes the list's items from the table's DisplayMember values.
    ''' </summary>
    <Category("列表项目"), MergableProperty(False), DisplayName("数据表"), PropertyOrderAttribute(3), TypeConverterAttribute(GetType(DataTableSelector)), Description("候选项目来源表")> _
    Public Property DataSource() As String
        Get
            Return _DataSource
        End Get
        Set(ByVal value As String)
            _DataSource = value
        End Set
    End Property
    ''' <summary>
    ''' Stored as entered through ExpressionEditor; nothing here parses or checks it. Per its
    ''' description it applies when the list comes from a data table.
    ''' </summary>
    <DisplayName("过滤条件"), PropertyOrderAttribute(6), MergableProperty(False), Category("列表项目"), Description("下拉列表来自于数据表时，可用此属性设置过滤条件！"), Editor(GetType(ExpressionEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    Public Property DataFilter() As String
        Get
            Return _DataFilter
        End Get
        Set(ByVal value As String)
            _DataFilter = value
        End Set
    End Property
    ''' <summary>
    ''' Field first, then the cast. If the cast fails, the field already holds the new value while
    ''' the control does not.
    ''' </summary>
    <PropertyOrderAttribute(7), DisplayName("多列显示"), DefaultValue(False), Description("是否分多列显示项目。"), Category("列表项目"), MergableProperty(True)> _
    Public Property MultiColumn() As Boolean
        Get
            Return _MultiColumn
        End Get
        Set(ByVal value As Boolean)
            _MultiColumn = value
            CType(_Combobox, CustomComboBox).MultiColumn = value
        End Set
    End Property
    <DefaultValue(0), MergableProperty(True), PropertyOrderAttribute(8), Category("列表项目"), Description("设置多列显示时，各列的宽度。"), DisplayName("每列宽度")> _
    Public Property ColumnWidth() As Integer
        Get
            Return _ColumnWidth
        End Get
        Set(ByVal value As Integer)
            _ColumnWidth = value
            CType(_Combobox, CustomComboBox).ColumnWidth = value
        End Set
    End Property
    ''' <summary>
    ''' Passed on unchanged. The 0-means-default rule and the minimum of 60 in the description are
    ''' not enforced here, so 30 is stored as 30 and handed to CustomComboBox as 30.
    ''' </summary>
    <Category("列表项目"), DefaultValue(0), MergableProperty(True), Description("指定下拉列表的宽度，设为0使用默认宽度，最小宽度为60"), DisplayName("下拉宽度"), PropertyOrderAttribute(10)> _
    Public Property DropDownWidth() As Integer
        Get
            Return _DropDownWidth
        End Get
        Set(ByVal value As Integer)
            _DropDownWidth = value
            CType(_Combobox, CustomComboBox).DropDownWidth = value
        End Set
    End Property
    ''' <summary>
    ''' Same as DropDownWidth: a typed 10 stays 10 in the field, even though the description names
    ''' 28 as the minimum height.
    ''' </summary>
    <PropertyOrderAttribute(11), DefaultValue(0), Category("列表项目"), DisplayName("下拉高度"), MergableProperty(True), Description("指定下拉列表的高度，设为0使用默认高度，最小高度为28")> _
    Public Property DropDownHeight() As Integer
        Get
            Return _DropDownHeight
        End Get
        Set(ByVal value As Integer)
            _DropDownHeight = value
            CType(_Combobox, CustomComboBox).DropDownHeight = value
        End Set
    End Property
    ''' <summary>
    ''' DefaultValue(11) only drives bold display and Reset in the grid; the field starts at 11 too.
    ''' </summary>
    <DefaultValue(11), Description("每次最多显示的下拉项目数，超出范围的项目需要滚动才能显示"), MergableProperty(True), DisplayName("最多显示项目数"), PropertyOrderAttribute(12), Category("列表项目")> _
    Public Property MaxDropDownItems() As Integer
        Get
            Return _MaxDropDownItems
        End Get
        Set(ByVal value As Integer)
            _MaxDropDownItems = value
            CType(_Combobox, CustomComboBox).MaxDropDownItems = value
        End Set
    End Property
    ''' <summary>
    ''' Stored and copied to the control's EditMask.
    ''' </summary>
    <Category("输入控制"), DisplayName("输入掩码"), PropertyOrderAttribute(2), MergableProperty(True)> _
    Public Property EditMask() As String
        Get
            Return _EditMask
        End Get
        Set(ByVal value As String)
            _EditMask = value
            _Combobox.EditMask = value
        End Set
    End Property
    ''' <summary>
    ''' The format text is kept in _FormatString but written to the control's CustomFormat property.
    ''' </summary>
    <Category("输入控制"), PropertyOrderAttribute(2.1), DisplayName("格式符号"), MergableProperty(True)> _
    Public Property FormatString() As String
        Get
            Return _FormatString
        End Get
        Set(ByVal value As String)
            _FormatString = value
            _Combobox.CustomFormat = value
        End Set
    End Property
    ''' <summary>
    ''' Only stored; the control's own ImeMode is not set here.
    ''' </summary>
    <DisplayName("中文输入"), DefaultValue(0), PropertyOrderAttribute(3), Category("输入控制"), MergableProperty(True)> _
    Public Property ImeMode() As BooleanEnum
        Get
            Return _ImeMode
        End Get
        Set(ByVal value As BooleanEnum)
            _ImeMode = value
        End Set
    End Property
    ''' <summary>
    ''' &amp;H7FFF is 32767. No copy is kept, so the value shown is whatever the control holds.
    ''' </summary>
    <DisplayName("最大长度"), DefaultValue(&H7FFF), PropertyOrderAttribute(5), Description("允许用户输入的最大字符数。"), Category("输入控制"), MergableProperty(True)> _
    Public Property MaxLength() As Integer
        Get
            Return _Combobox.MaxLength
        End Get
        Set(ByVal value As Integer)
            _Combobox.MaxLength = value
        End Set
    End Property
    ''' <summary>
    ''' Each trim flag is stored and also copied to the control's property of the same name.
    ''' </summary>
    <PropertyOrderAttribute(8), MergableProperty(True), Category("输入控制"), DefaultValue(False), DisplayName("删除前空格")> _
    Public Property TrimStart() As Boolean
        Get
            Return _TrimStart
        End Get
        Set(ByVal value As Boolean)
            _TrimStart = value
            _Combobox.TrimStart = value
        End Set
    End Property
    <MergableProperty(True), DisplayName("删除尾空格"), DefaultValue(True), PropertyOrderAttribute(9), Category("输入控制")> _
    Public Property TrimEnd() As Boolean
        Get
            Return _TrimEnd
        End Get
        Set(ByVal value As Boolean)
            _TrimEnd = value
            _Combobox.TrimEnd = value
        End Set
    End Property
    <Category("输入控制"), PropertyOrderAttribute(10), DisplayName("大小写转换"), DefaultValue(0), Description("否在字符键入时修改其大小写格式。"), MergableProperty(True)> _
    Public Property CharacterCasing() As System.Windows.Forms.CharacterCasing
        Get
            Return _Combobox.CharacterCasing
        End Get
        Set(ByVal value As System.Windows.Forms.CharacterCasing)
            _Combobox.CharacterCasing = value
        End Set
    End Property
    <DisplayName("初始光标位置"), MergableProperty(True), PropertyOrderAttribute(11), Category("输入控制"), DefaultValue(0)> _
    Public Property InitialSelection() As C1.Win.C1Input.InitialSelectionEnum
        Get
            Return _Combobox.InitialSelection
        End Get
        Set(ByVal value As C1.Win.C1Input.InitialSelectionEnum)
            _Combobox.InitialSelection = value
        End Set
    End Property
    ''' <summary>
    ''' Event scripts edited in CodeEditor. Setting one only stores it, and nothing in this class
    ''' connects it to a control event. ValueChanged, SelectedIndexChanged and ListItemFormat below
    ''' work the same way.
    ''' </summary>
    <PropertyOrderAttribute(0.1), Category("事件"), IsEventPropertyAttribute(True), Description("文本改变后执行"), Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), HelpIDAttribute("0768")> _
    Public Property TextChanged() As EventString
        Get
            Return _TextChanged
        End Get
        Set(ByVal value As EventString)
            _TextChanged = value
        End Set
    End Property
    <PropertyOrderAttribute(0.2), Category("事件"), IsEventPropertyAttribute(True), Description("值改变后执行"), Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), HelpIDAttribute("0769")> _
    Public Property ValueChanged() As EventString
        Get
            Return _ValueChanged
        End Get
        Set(ByVal value As EventString)
            _ValueChanged = value
        End Set
    End Property
    <Category("事件"), HelpIDAttribute("0937"), PropertyOrderAttribute(0.3), IsEventPropertyAttribute(True), Description("从下拉列表中选择不同项目后执行。"), Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    Public Property SelectedIndexChanged() As EventString
        Get
            Return _SelectedIndexChanged
        End Get
        Set(ByVal value As EventString)
            _SelectedIndexChanged = value
        End Set
    End Property
    <PropertyOrderAttribute(0.4), Description("格式化列表项目显示值的时候执行！"), IsEventPropertyAttribute(True), Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), Category("事件"), HelpIDAttribute("0938")> _
    Public Property ListItemFormat() As EventString
        Get
            Return _ListItemFormat
        End Get
        Set(ByVal value As EventString)
            _ListItemFormat = value
        End Set
    End Property

End Class
