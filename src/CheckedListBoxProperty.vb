' Exposes a checked list box's design-time settings to a property grid, with Chinese categories
' and display names set through System.ComponentModel attributes. BorderStyle, MultiColumn,
' ColumnWidth and CheckOnClick keep no copy and read and write the wrapped CheckedListBox
' directly. DisplayMember, ValueMember and BindingField keep a copy and also push it into the
' control. The item list, table, filter, separator and event scripts are only stored here. Option
' Compare Text makes string comparisons with operators in this file case-insensitive.
Option Compare Text
Imports System.ComponentModel

Friend Class CheckedListBoxProperty
    Inherits ControlPropertyBase

    ''' <summary>
    ''' Both accessors of the pass-through properties, and the setters of DisplayMember, ValueMember
    ''' and BindingField, dereference this control, so it has to be assigned before the grid touches
    ''' any of them.
    ''' </summary>
    Private _ListBox As System.Windows.Forms.CheckedListBox

    Private _ReadOnly As BooleanEnum

    Private _ComboList As String

    ''' <summary>
    ''' Starts as a comma to match Separator's DefaultValue, so a new instance shows the separator
    ''' as unchanged in the grid.
    ''' </summary>
    Private _Separator As Char = ","c

    Private _DisplayMember As String

    Private _ValueMember As String

    Private _DataSource As String

    Private _DataFilter As String

    Private _BindingField As String

    Private _SelectedIndexChanged As EventString

    Private _ItemCheck As EventString

    Private _ListItemFormat As EventString

    <DefaultValue(2), Category("外观"), PropertyOrderAttribute(0.4), DisplayName("边框"), MergableProperty(True)> _
    Public Property BorderStyle() As System.Windows.Forms.BorderStyle
        Get
            Return _ListBox.BorderStyle
        End Get
        Set(ByVal value As System.Windows.Forms.BorderStyle)
            _ListBox.BorderStyle = value
        End Set
    End Property
    ''' <summary>
    ''' The name is kept in _BindingField and copied into the control's Tag, replacing whatever Tag
    ''' held. The getter reads only the field, so a Tag changed elsewhere is not seen here.
    ''' </summary>
    <PropertyOrderAttribute(2.1), Category("基本"), DisplayName("绑定到"), MergableProperty(False), Editor(GetType(BindingFieldPropertyEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    Public Property BindingField() As String
        Get
            Return _BindingField
        End Get
        Set(ByVal value As String)
            _BindingField = value
            _ListBox.Tag = value
        End Set
    End Property
    <DisplayName("只读"), MergableProperty(True), DefaultValue(0), Description("是否禁止用户修改。"), PropertyOrderAttribute(2.3), Category("基本")> _
    Public Property [ReadOnly]() As BooleanEnum
        Get
            Return _ReadOnly
        End Get
        Set(ByVal value As BooleanEnum)
            ' The field is set before SetReadOnly runs, so the getter already returns the new
            ' value during that call.
            _ReadOnly = value
            SetReadOnly(value)
        End Set
    End Property
    ''' <summary>
    ''' Only stored; the control's Items are not touched here, and MergableProperty(False) hides it
    ''' when several controls are selected.
    ''' </summary>
    <PropertyOrderAttribute(1), DisplayName("自定义项目"), Category("列表项目"), MergableProperty(False), Editor(GetType(CombolistEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    Public Property ComboList() As String
        Get
            Return _ComboList
        End Get
        Set(ByVal value As String)
            _ComboList = value
        End Set
    End Property
    ''' <summary>
    ''' Stored and given to the control's DisplayMember; the CType is a String-to-String conversion
    ''' that passes the value through unchanged.
    ''' </summary>
    <PropertyOrderAttribute(3), DisplayName("显示列"), Category("列表项目"), MergableProperty(False), TypeConverterAttribute(GetType(DataColumnSelecter))> _
    Public Property DisplayMember() As String
        Get
            Return _DisplayMember
        End Get
        Set(ByVal value As String)
            _DisplayMember = value
            _ListBox.DisplayMember = CType(value, String)
        End Set
    End Property
    <DisplayName("取值列"), MergableProperty(False), TypeConverterAttribute(GetType(DataColumnSelecter)), Category("列表项目"), PropertyOrderAttribute(4)> _
    Public Property ValueMember() As String
        Get
            Return _ValueMember
        End Get
        Set(ByVal value As String)
            _ValueMember = value
            _ListBox.ValueMember = CType(value, String)
        End Set
    End Property
    ''' <summary>
    ''' Only the table name is kept. Unlike DisplayMember and ValueMember, nothing is pushed into
    ''' the control, so the control's own DataSource is left as it was.
    ''' </summary>
    <TypeConverterAttribute(GetType(DataTableSelector)), PropertyOrderAttribute(2), DisplayName("数据表"), Category("列表项目"), Description("候选项目来源表"), MergableProperty(False)> _
    Public Property DataSource() As String
        Get
            Return _DataSource
        End Get
        Set(ByVal value As String)
            _DataSource = value
        End Set
    End Property
    <DefaultValue(","c), PropertyOrderAttribute(5), Category("列表项目"), Description("用于分隔值的符号"), DisplayName("分隔符"), MergableProperty(True)> _
    Public Property Separator() As Char
        Get
            Return _Separator
        End Get
        Set(ByVal value As Char)
            _Separator = value
        End Set
    End Property
    <Editor(GetType(ExpressionEditor), GetType(System.Drawing.Design.UITypeEditor)), Description("下拉列表来自于数据表时，可用此属性设置过滤条件！"), PropertyOrderAttribute(6), DisplayName("过滤条件"), Category("列表项目"), MergableProperty(False)> _
    Public Property DataFilter() As String
        Get
            Return _DataFilter
        End Get
        Set(ByVal value As String)
            _DataFilter = value
        End Set
    End Property
    ''' <summary>
    ''' Pass-through, like ColumnWidth below. The column width only affects layout while MultiColumn
    ''' is on, and the ListBox setter rejects a negative width with an exception.
    ''' </summary>
    <DefaultValue(False), Category("列表项目"), Description("是否分多列显示项目。"), PropertyOrderAttribute(7), MergableProperty(True), DisplayName("多列显示")> _
    Public Property MultiColumn() As Boolean
        Get
            Return _ListBox.MultiColumn
        End Get
        Set(ByVal value As Boolean)
            _ListBox.MultiColumn = value
        End Set
    End Property
    <DisplayName("每列列宽"), Category("列表项目"), MergableProperty(True), DefaultValue(0), PropertyOrderAttribute(8), Description("设置多列显示时，各列的宽度。")> _
    Public Property ColumnWidth() As Integer
        Get
            Return _ListBox.ColumnWidth
        End Get
        Set(ByVal value As Integer)
            _ListBox.ColumnWidth = value
        End Set
    End Property
    <MergableProperty(True), DisplayName("自动选中"), PropertyOrderAttribute(9), DefaultValue(True), Description("复选框是否在首次单击某项时切换。"), Category("列表项目")> _
    Public Property CheckOnClick() As Boolean
        Get
            Return _ListBox.CheckOnClick
        End Get
        Set(ByVal value As Boolean)
            _ListBox.CheckOnClick = value
        End Set
    End Property
    ''' <summary>
    ''' Event properties store script text edited in CodeEditor and nothing more; nothing in this
    ''' file attaches them to the control's events. ItemCheck and ListItemFormat below follow the
    ''' same pattern.
    ''' </summary>
    <HelpIDAttribute("0962"), PropertyOrderAttribute(0.1), Category("事件"), IsEventPropertyAttribute(True), Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), Description("选择不同项目后执行。")> _
    Public Property SelectedIndexChanged() As EventString
        Get
            Return _SelectedIndexChanged
        End Get
        Set(ByVal value As EventString)
            _SelectedIndexChanged = value
        End Set
    End Property
    <Description("某一项目的选中状态改变后发生。"), Category("事件"), PropertyOrderAttribute(0), HelpIDAttribute("0965"), IsEventPropertyAttribute(True), Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    Public Property ItemCheck() As EventString
        Get
            Return _ItemCheck
        End Get
        Set(ByVal value As EventString)
            _ItemCheck = value
        End Set
    End Property
    <IsEventPropertyAttribute(True), Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), Category("事件"), PropertyOrderAttribute(0.4), Description("格式化列表项目显示值的时候执行！"), HelpIDAttribute("0963")> _
    Public Property ListItemFormat() As EventString
        Get
            Return _ListItemFormat
        End Get
        Set(ByVal value As EventString)
            _ListItemFormat = value
        End Set
    End Property
End Class
