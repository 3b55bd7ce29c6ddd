' Exposes a plain list box's design-time settings to a property grid in the same way as the
' checked list box class, minus the separator, the item-check event and CheckOnClick. BorderStyle,
' MultiColumn and ColumnWidth read and write the wrapped ListBox directly. DisplayMember,
' ValueMember and BindingField keep a copy and push it into the control, and ReadOnly stores its
' value and passes it to SetReadOnly. The item list, table, filter and event scripts are only
' stored. Option Compare Text makes string comparisons with operators here case-insensitive.
Option Compare Text
Imports System.ComponentModel

Friend Class ListBoxProperty
    Inherits ControlPropertyBase

    ''' <summary>
    ''' Every accessor of BorderStyle, MultiColumn and ColumnWidth, and the DisplayMember,
    ''' ValueMember and BindingField setters, dereference this control, so it has to be assigned
    ''' first.
    ''' </summary>
    Private _ListBox As System.Windows.Forms.ListBox

    Private _ReadOnly As BooleanEnum

    Private _ComboList As String

    Private _DisplayMember As String

    Private _ValueMember As String

    Private _DataSource As String

    Private _DataFilter As String

    Private _BindingField As String

    Private _SelectedIndexChanged As EventString

    Private _ListItemFormat As EventString

    ''' <summary>
    ''' No backing field; the grid reads the live control's border each time.
    ''' </summary>
    <Category("外观"), PropertyOrderAttribute(0.4), DefaultValue(2), DisplayName("边框"), MergableProperty(True)> _
    Public Property BorderStyle() As System.Windows.Forms.BorderStyle
        Get
            Return _ListBox.BorderStyle
        End Get
        Set(ByVal value As System.Windows.Forms.BorderStyle)
            _ListBox.BorderStyle = value
        End Set
    End Property
    ''' <summary>
    ''' Only stored; the control's Items are not filled here, and MergableProperty(False) keeps it
    ''' out of multi-selection.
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
    ''' Kept in the field and set on the control's DisplayMember; ValueMember below does the same
    ''' with the control's ValueMember.
    ''' </summary>
    <DisplayName("显示列"), MergableProperty(False), TypeConverterAttribute(GetType(DataColumnSelecter)), PropertyOrderAttribute(3), Category("列表项目")> _
    Public Property DisplayMember() As String
        Get
            Return _DisplayMember
        End Get
        Set(ByVal value As String)
            _DisplayMember = value
            _ListBox.DisplayMember = value
        End Set
    End Property
    <DisplayName("取值列"), MergableProperty(False), TypeConverterAttribute(GetType(DataColumnSelecter)), PropertyOrderAttribute(4), Category("列表项目")> _
    Public Property ValueMember() As String
        Get
            Return _ValueMember
        End Get
        Set(ByVal value As String)
            _ValueMember = value
            _ListBox.ValueMember = value
        End Set
    End Property
    ''' <summary>
    ''' Just the table name as text; the control's own DataSource is not assigned here.
    ''' </summary>
    <MergableProperty(False), TypeConverterAttribute(GetType(DataTableSelector)), Category("列表项目"), DisplayName("数据表"), Description("候选项目来源表"), PropertyOrderAttribute(2)> _
    Public Property DataSource() As String
        Get
            Return _DataSource
        End Get
        Set(ByVal value As String)
            _DataSource = value
        End Set
    End Property
    ''' <summary>
    ''' Stored as entered through ExpressionEditor; nothing here parses or checks it.
    ''' </summary>
    <DisplayName("过滤条件"), Category("列表项目"), MergableProperty(False), Editor(GetType(ExpressionEditor), GetType(System.Drawing.Design.UITypeEditor)), Description("下拉列表来自于数据表时，可用此属性设置过滤条件！"), PropertyOrderAttribute(5)> _
    Public Property DataFilter() As String
        Get
            Return _DataFilter
        End Get
        Set(ByVal value As String)
            _DataFilter = value
        End Set
    End Property
    ''' <summary>
    ''' MultiColumn and ColumnWidth pass straight through. The width only affects layout while
    ''' MultiColumn is on, and a negative width makes the ListBox setter throw.
    ''' </summary>
    <Category("列表项目"), PropertyOrderAttribute(6), DisplayName("多列显示"), Description("是否分多列显示项目。"), MergableProperty(True), DefaultValue(False)> _
    Public Property MultiColumn() As Boolean
        Get
            Return _ListBox.MultiColumn
        End Get
        Set(ByVal value As Boolean)
            _ListBox.MultiColumn = value
        End Set
    End Property
    <Category("列表项目"), DisplayName("每列列宽"), MergableProperty(True), PropertyOrderAttribute(7), Description("设置多列显示时，各列的宽度。"), DefaultValue(0)> _
    Public Property ColumnWidth() As Integer
        Get
            Return _ListBox.ColumnWidth
        End Get
        Set(ByVal value As Integer)
            _ListBox.ColumnWidth = value
        End Set
    End Property
    ''' <summary>
    ''' The field answers the getter while the control's Tag receives a copy, replacing its previous
    ''' Tag; a Tag changed elsewhere is not read back.
    ''' </summary>
    <MergableProperty(False), Editor(GetType(BindingFieldPropertyEditor), GetType(System.Drawing.Design.UITypeEditor)), PropertyOrderAttribute(2.1), Category("基本"), DisplayName("绑定到")> _
    Public Property BindingField() As String
        Get
            Return _BindingField
        End Get
        Set(ByVal value As String)
            _BindingField = value
            _ListBox.Tag = value
        End Set
    End Property
    <PropertyOrderAttribute(2.3), Category("基本"), DisplayName("只读"), DefaultValue(0), MergableProperty(True), Description("是否禁止用户修改。")> _
    Public Property [ReadOnly]() As BooleanEnum
        Get
            Return _ReadOnly
        End Get
        Set(ByVal value As BooleanEnum)
            ' The field is set before SetReadOnly, so the getter already returns the new choice
            ' during that call.
            _ReadOnly = value
            SetReadOnly(value)
        End Set
    End Property
    ''' <summary>
    ''' Script text edited in CodeEditor and only stored; ListItemFormat below is the same. HelpIDs
    ''' 0962 and 0963 match those of the checked list box's events of the same names.
    ''' </summary>
    <Category("事件"), IsEventPropertyAttribute(True), Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), PropertyOrderAttribute(0.1), Description("选择不同项目后执行。"), HelpIDAttribute("0962")> _
    Public Property SelectedIndexChanged() As EventString
        Get
            Return _SelectedIndexChanged
        End Get
        Set(ByVal value As EventString)
            _SelectedIndexChanged = value
        End Set
    End Property
    <IsEventPropertyAttribute(True), Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), Description("格式化列表项目显示值的时候执行！"), HelpIDAttribute("0963"), PropertyOrderAttribute(0.4), Category("事件")> _
    Public Property ListItemFormat() As EventString
        Get
            Return _ListItemFormat
        End Get
        Set(ByVal value As EventString)
            _ListItemFormat = value
        End Set
    End Property

End Class
