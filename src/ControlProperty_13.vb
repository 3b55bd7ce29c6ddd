' Gives the form designer's property grid an editable view of six control types: a text box, a
' time-span box, a date-time picker, a numeric combo box, a check box and a split container. Each
' class keeps a private reference to its live control. Most setters write the new value into that
' control so the preview updates, then pass the property's name and value to the inherited
' SetProperty. Getters read either the control or a backing field, so where a field exists both
' must be written together. Option Compare Text makes the string comparisons in this file
' case-insensitive, including the Select Case on format strings.
Option Compare Text

#Region " 导入命名空间 "

Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Drawing.Design
Imports Evvivia.Entity
Imports System.ComponentModel.Design.Serialization
Imports System.CodeDom
Imports System.ComponentModel.Design
Imports C1.Win.C1Input
Imports C1.C1Report
Imports System.Drawing.Drawing2D

#End Region

#Region "TextBoxProperty"
''' <summary>
''' 文本框属性
''' </summary>
Friend Class TextBoxProperty
    Inherits ControlPropertyBase

#Region "基本属性"

    ''' <summary>
    ''' 名称
    ''' </summary>
    <PropertyOrder(1), DisplayName("名称"), Category("基本"), MergableProperty(False)> _
    Public Overrides Property Name() As String
        Get
            ' Name only defers to ControlPropertyBase. The override exists to attach this grid's
            ' attributes, and MergableProperty(False) hides the name when several controls are
            ' selected at once.
            Return MyBase.Name
        End Get
        Set(ByVal Value As String)
            MyBase.Name = Value
        End Set
    End Property

    ''' <summary>
    ''' 文本框
    ''' </summary>
    Private _TextBox As C1TextBox

    ''' <summary>
    ''' 是否为多行文本
    ''' </summary>
    <PropertyOrder(6), DisplayName("多行文本"), Category("输入控制"), MergableProperty(True)> _
    Public Property MultiLine() As Boolean
        Get
            ' The getter returns the stored flag, not _TextBox.Multiline, so the setter must keep
            ' both in step. Unlike most input-control settings, MultiLine is never passed to
            ' SetProperty.
            Return _MultiLine
        End Get
        Set(ByVal Value As Boolean)
            _MultiLine = Value
            ' Pushes the flag to the C1TextBox so the designer preview switches between one line
            ' and many lines straight away.
            _TextBox.Multiline = Value
        End Set
    End Property
    Private _MultiLine As Boolean

    ''' <summary>
    ''' 初始值
    ''' </summary>
    <PropertyOrder(2.2), DisplayName("初始值"), Category("基本"), Editor(GetType(TextEditor), GetType(UITypeEditor)), DefaultValue(""), MergableProperty(True)> _
    Public Property Value() As String
        Get
            ' The initial value is kept in _Value and copied into the control's Value. It is not
            ' passed to SetProperty, so the field is its only record here. The grid edits it
            ' through TextEditor.
            Return _Value
        End Get
        Set(ByVal Value As String)
            _Value = Value
            _TextBox.Value = Value
        End Set
    End Property
    Private _Value As String

    ''' <summary>
    ''' 绑定到
    ''' </summary>
    <PropertyOrder(2.1), DisplayName("绑定到"), Category("基本"), DefaultValue(""), MergableProperty(True), Editor(GetType(BindingFieldPropertyEditor), GetType(UITypeEditor))> _
    Public Property BindingField() As String
        Get
            Return _BindingField
        End Get
        Set(ByVal Value As String)
            ' The binding target is only stored. Neither the control nor SetProperty sees it, and
            ' BindingFieldPropertyEditor on the grid supplies the choices.
            _BindingField = Value
        End Set
    End Property
    Private _BindingField As String

    ''' <summary>
    ''' 是否只读
    ''' </summary>
    <PropertyOrder(2.3), DisplayName("只读"), Category("基本"), Description("是否禁止用户修改。"), DefaultValue(BooleanEnum.FalseString), MergableProperty(True)> _
    Public Property [ReadOnly]() As BooleanEnum
        Get
            Return _ReadOnly
        End Get
        Set(ByVal Value As BooleanEnum)
            _ReadOnly = Value
            ' Default means "follow the window's main table". The current
            ' _Window2.MainTable.ReadOnly is copied once, at this moment, so a later change to the
            ' table flag is not reflected until this property is set again.
            If _ReadOnly = BooleanEnum.Default Then
                _TextBox.ReadOnly = _Window2.MainTable.ReadOnly
            Else
                ' An explicit member goes through CBool, which yields False only for a member
                ' whose underlying value is zero and True for any other value.
                _TextBox.ReadOnly = CBool(_ReadOnly)
            End If
        End Set
    End Property
    Private _ReadOnly As BooleanEnum

#End Region

#Region "外观"

    ''' <summary>
    ''' 设置文本在控件中的对齐方式
    ''' </summary>
    <PropertyOrder(0.1), DisplayName("文本位置"), Category("外观"), DefaultValue(HorizontalAlignment.Left), MergableProperty(True)> _
    Public Property TextAlign() As HorizontalAlignment
        Get
            ' TextAlign has no backing field. The control itself holds the setting, so reading it
            ' back always reflects what the preview shows.
            Return _TextBox.TextAlign
        End Get
        Set(ByVal Value As HorizontalAlignment)
            ' The write-then-record pattern used here, which updates the control and then calls
            ' SetProperty with the property's own name, repeats in most appearance and
            ' input-control setters below.
            _TextBox.TextAlign = Value
            SetProperty("TextAlign", Value)
        End Set
    End Property

    ''' <summary>
    ''' 滚动条
    ''' </summary>
    <PropertyOrder(0.3), DisplayName("滚动条"), Category("外观"), MergableProperty(True)> _
    Public Property [ScrollBars]() As ScrollBars
        Get
            Return _TextBox.ScrollBars
        End Get
        Set(ByVal Value As ScrollBars)
            ' There is no validation: any ScrollBars member goes straight to the control and then
            ' to SetProperty.
            _TextBox.ScrollBars = Value
            SetProperty("ScrollBars", Value)
        End Set
    End Property

    ''' <summary>
    ''' 边框
    ''' </summary>
    <PropertyOrder(0.4), DisplayName("边框"), Category("外观"), DefaultValue(BorderStyle.Fixed3D), MergableProperty(True)> _
    Public Property BorderStyle() As BorderStyle
        Get
            ' DefaultValue(Fixed3D) tells the property grid that Fixed3D is the default, so other
            ' values show in bold and Reset returns to Fixed3D.
            Return _TextBox.BorderStyle
        End Get
        Set(ByVal Value As BorderStyle)
            _TextBox.BorderStyle = Value
            SetProperty("BorderStyle", Value)

        End Set
    End Property

#End Region

#Region "输入控制"

    ''' <summary>
    ''' 密码字符
    ''' </summary>
    <PropertyOrder(1), DisplayName("密码字符"), Category("输入控制"), Description("用于屏蔽输入内容的密码字符。"), MergableProperty(True)> _
      Public Property [PasswordChar]() As Char
        Get
            Return _TextBox.PasswordChar
        End Get
        Set(ByVal Value As Char)
            ' The character is written to the control and recorded. No DefaultValue is declared,
            ' so the grid has no reset target for it.
            _TextBox.PasswordChar = Value
            SetProperty("PasswordChar", Value)
        End Set
    End Property

    ''' <summary>
    ''' 输入掩码
    ''' </summary>
    <PropertyOrder(2), DisplayName("输入掩码"), Category("输入控制"), MergableProperty(True)> _
    Public Property EditMask() As String
        Get
            Return _EditMask
        End Get
        Set(ByVal Value As String)
            ' The mask is stored and passed to SetProperty but is not applied to _TextBox, so the
            ' designer preview does not mask input.
            _EditMask = Value
            SetProperty("EditMask", Value)
        End Set
    End Property
    Private _EditMask As String

    ''' <summary>
    ''' 格式符号
    ''' </summary>
    <PropertyOrder(2.1), DisplayName("格式符号"), Category("输入控制"), MergableProperty(True)> _
    Public Property FormatString() As String
        Get
            Return _FormatString
        End Get
        Set(ByVal Value As String)
            _FormatString = Value
            ' Any string is accepted and copied to the control's CustomFormat. Unlike the numeric
            ' combo box below, there is no list of allowed format codes here.
            _TextBox.CustomFormat = Value
            SetProperty("FormatString", Value)
        End Set
    End Property
    Private _FormatString As String

    ''' <summary>
    ''' 中文输入
    ''' </summary>
    <PropertyOrder(3), DisplayName("中文输入"), Category("输入控制"), DefaultValue(BooleanEnum.FalseString), MergableProperty(True)> _
    Public Property ImeMode() As BooleanEnum
        Get
            Return _ImeMode
        End Get
        Set(ByVal Value As BooleanEnum)
            ' ImeMode here is a BooleanEnum, not the WinForms ImeMode type. It is only stored and
            ' recorded, and nothing is applied to the preview control.
            _ImeMode = Value
            SetProperty("ImeMode", Value)
        End Set
    End Property
    Private _ImeMode As BooleanEnum

    ''' <summary>
    ''' 最大长度
    ''' </summary>
    <PropertyOrder(5), DisplayName("最大长度"), Category("输入控制"), Description("允许用户输入的最大字符数。"), DefaultValue(32767), MergableProperty(True)> _
    Public Property [MaxLength]() As Integer
        Get
            Return _TextBox.MaxLength
        End Get
        Set(ByVal Value As Integer)
            ' There is no range check here. Whatever integer arrives is handed to the control, and
            ' the grid's default is 32767.
            _TextBox.MaxLength = Value
            SetProperty("MaxLength", Value)

        End Set
    End Property

    ''' <summary>
    ''' 自动换行
    ''' </summary>
    <PropertyOrder(7), DisplayName("自动换行"), Category("输入控制"), DefaultValue(True), MergableProperty(True)> _
    Public Property WordWrap() As Boolean
        Get
            Return _WordWrap
        End Get
        Set(ByVal Value As Boolean)
            ' The field starts as True so that a new object agrees with DefaultValue(True). Here
            ' SetProperty runs before the control update, the reverse of the usual order, but both
            ' always happen.
            _WordWrap = Value
            SetProperty("WordWrap", Value)
            _TextBox.WordWrap = Value

        End Set
    End Property
    Private _WordWrap As Boolean = True

    ''' <summary>
    ''' 删除前空格
    ''' </summary>
    <PropertyOrder(8), DisplayName("删除前空格"), Category("输入控制"), DefaultValue(False), MergableProperty(True)> _
    Public Property TrimStart() As Boolean
        Get
            Return _TextBox.TrimStart
        End Get
        Set(ByVal Value As Boolean)
            ' The control holds this flag. The grid default is False for leading spaces, while
            ' TrimEnd below defaults to True.
            _TextBox.TrimStart = Value
            SetProperty("TrimStart", Value)

        End Set
    End Property

    ''' <summary>
    ''' 删除尾空格
    ''' </summary>
    <PropertyOrder(9), DisplayName("删除尾空格"), Category("输入控制"), DefaultValue(True), MergableProperty(True)> _
    Public Property TrimEnd() As Boolean
        Get
            Return _TextBox.TrimEnd
        End Get
        Set(ByVal Value As Boolean)
            ' Trailing-space trimming is read back from the control, like TrimStart, with no field
            ' of its own.
            _TextBox.TrimEnd = Value
            SetProperty("TrimEnd", Value)

        End Set
    End Property

    ''' <summary>
    ''' 大小写转换
    ''' </summary>
    <PropertyOrder(10), DisplayName("大小写转换"), Category("输入控制"), Description("否在字符键入时修改其大小写格式。"), DefaultValue(CharacterCasing.Normal), MergableProperty(True)> _
    Public Property CharacterCasing() As CharacterCasing
        Get
            Return _TextBox.CharacterCasing
        End Get
        Set(ByVal Value As CharacterCasing)
            ' The casing mode goes straight to the control and is recorded. The grid treats Normal
            ' as the default.
            _TextBox.CharacterCasing = Value
            SetProperty("CharacterCasing", Value)
        End Set
    End Property

    ''' <summary>
    ''' 初始光标位置
    ''' </summary>
    <PropertyOrder(11), DisplayName("初始光标位置"), Category("输入控制"), DefaultValue(InitialSelectionEnum.SelectAll), MergableProperty(True)> _
    Public Property InitialSelection() As InitialSelectionEnum
        Get
            Return _TextBox.InitialSelection
        End Get
        Set(ByVal Value As InitialSelectionEnum)
            ' InitialSelectionEnum comes from C1Input. The control holds the value, and SelectAll
            ' is the grid default.
            _TextBox.InitialSelection = Value
            SetProperty("InitialSelection", Value)
        End Set
    End Property

#End Region

#Region "事件"
    ''' <summary>
    ''' 值改变后执行
    ''' </summary>
    <PropertyOrder(0.1), Description("值改变后执行"), IsEventProperty(True), HelpID("0769"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Category("事件")> _
    Public Property ValueChanged() As EventString
        Get
            ' The event script is held as an EventString and edited with CodeEditor. It is neither
            ' applied to the control nor passed to SetProperty, so the backing field is its only
            ' store here.
            Return _ValueChanged
        End Get
        Set(ByVal Value As EventString)
            _ValueChanged = Value
        End Set
    End Property

    ''' <summary>
    ''' 文本框的值改变后执行
    ''' </summary>
    <PropertyOrder(0.2), Description("文本改变后执行"), IsEventProperty(True), HelpID("0768"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Category("事件")> _
    Public Property TextChanged() As EventString
        Get
            ' Same storage-only pattern as ValueChanged. The grid lists it second because of its
            ' PropertyOrder of 0.2.
            Return _TextChanged
        End Get
        Set(ByVal Value As EventString)
            _TextChanged = Value
        End Set
    End Property

    ''' <summary>
    ''' 文本框的值改变后执行
    ''' </summary>
    Private _TextChanged As EventString

    ''' <summary>
    ''' 值改变后执行
    ''' </summary>
    Private _ValueChanged As EventString

#End Region

End Class
#End Region

#Region "TimeSpanBoxProperty"
''' <summary>
''' 时间段输入框属性
''' </summary>
Friend Class TimeSpanBoxProperty
    Inherits ControlPropertyBase

#Region "基本属性"
    ''' <summary>
    ''' 名称
    ''' </summary>
    <PropertyOrder(1), DisplayName("名称"), Category("基本"), MergableProperty(False)> _
    Public Overrides Property Name() As String
        Get
            ' As in the text box class, this adds grid attributes and defers storage to the base.
            Return MyBase.Name
        End Get
        Set(ByVal Value As String)
            MyBase.Name = Value
        End Set
    End Property

    ''' <summary>
    ''' 文本框
    ''' </summary>
    Private _TextBox As C1TextBox

    ''' <summary>
    ''' 初始值
    ''' </summary>
    <PropertyOrder(2.2), DisplayName("初始值"), Category("基本"), DefaultValue(""), MergableProperty(True)> _
    Public Property Value() As String
        Get
            Return _Value
        End Get
        Set(ByVal Value As String)
            ' The text is copied to the C1TextBox without being parsed or checked as a time span,
            ' and it has no custom editor, so the grid edits it as plain text.
            _Value = Value
            _TextBox.Value = Value
        End Set
    End Property
    Private _Value As String

    ''' <summary>
    ''' 绑定到
    ''' </summary>
    <PropertyOrder(2.1), DisplayName("绑定到"), Category("基本"), DefaultValue(""), MergableProperty(True), Editor(GetType(BindingFieldPropertyEditor), GetType(UITypeEditor))> _
    Public Property BindingField() As String
        Get
            Return _BindingField
        End Get
        Set(ByVal Value As String)
            ' Only stored; the control and SetProperty never see the binding target.
            _BindingField = Value
        End Set
    End Property
    Private _BindingField As String


    ''' <summary>
    ''' 是否只读
    ''' </summary>
    <PropertyOrder(2.3), DisplayName("只读"), Category("基本"), Description("是否禁止用户修改。"), DefaultValue(BooleanEnum.FalseString), MergableProperty(True)> _
    Public Property [ReadOnly]() As BooleanEnum
        Get
            Return _ReadOnly
        End Get
        Set(ByVal Value As BooleanEnum)
            _ReadOnly = Value
            ' Same tri-state rule as the text box: Default copies the main table's ReadOnly flag
            ' at the moment of setting, and an explicit member is converted with CBool.
            If _ReadOnly = BooleanEnum.Default Then
                _TextBox.ReadOnly = _Window2.MainTable.ReadOnly
            Else
                _TextBox.ReadOnly = CBool(_ReadOnly)
            End If
        End Set
    End Property
    Private _ReadOnly As BooleanEnum

#End Region

#Region "外观"

    ''' <summary>
    ''' 设置文本在控件中的对齐方式
    ''' </summary>
    <PropertyOrder(0.1), DisplayName("文本位置"), Category("外观"), DefaultValue(HorizontalAlignment.Left), MergableProperty(True)> _
    Public Property TextAlign() As HorizontalAlignment
        Get
            Return _TextBox.TextAlign
        End Get
        Set(ByVal Value As HorizontalAlignment)
            ' Written to the control, then recorded.
            _TextBox.TextAlign = Value
            SetProperty("TextAlign", Value)
        End Set
    End Property


    ''' <summary>
    ''' 边框
    ''' </summary>
    <PropertyOrder(0.4), DisplayName("边框"), Category("外观"), DefaultValue(BorderStyle.Fixed3D), MergableProperty(True)> _
    Public Property BorderStyle() As BorderStyle
        Get
            Return _TextBox.BorderStyle
        End Get
        Set(ByVal Value As BorderStyle)
            ' Written to the control, then recorded, with Fixed3D as the grid default.
            _TextBox.BorderStyle = Value
            SetProperty("BorderStyle", Value)

        End Set
    End Property

#End Region

#Region "输入控制"

    ''' <summary>
    ''' 输入掩码
    ''' </summary>
    <PropertyOrder(2), DisplayName("输入掩码"), Category("输入控制"), MergableProperty(True)> _
    Public Property EditMask() As String
        Get
            Return _EditMask
        End Get
        Set(ByVal Value As String)
            ' Stored and recorded only. The preview control does not receive the mask.
            _EditMask = Value
            SetProperty("EditMask", Value)
        End Set
    End Property
    Private _EditMask As String

    ''' <summary>
    ''' 初始光标位置
    ''' </summary>
    <PropertyOrder(11), DisplayName("初始光标位置"), Category("输入控制"), DefaultValue(InitialSelectionEnum.SelectAll), MergableProperty(True)> _
    Public Property InitialSelection() As InitialSelectionEnum
        Get
            Return _TextBox.InitialSelection
        End Get
        Set(ByVal Value As InitialSelectionEnum)
            ' Held by the control and recorded.
            _TextBox.InitialSelection = Value
            SetProperty("InitialSelection", Value)
        End Set
    End Property

#End Region

#Region "事件"
    ''' <summary>
    ''' 值改变后执行
    ''' </summary>
    <PropertyOrder(0.1), Description("值改变后执行"), IsEventProperty(True), HelpID("0769"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Category("事件")> _
    Public Property ValueChanged() As EventString
        Get
            ' Both event scripts in this class are plain storage, edited with CodeEditor.
            Return _ValueChanged
        End Get
        Set(ByVal Value As EventString)
            _ValueChanged = Value
        End Set
    End Property

    ''' <summary>
    ''' 文本框的值改变后执行
    ''' </summary>
    <PropertyOrder(0.2), Description("文本改变后执行"), IsEventProperty(True), HelpID("0768"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Category("事件")> _
    Public Property TextChanged() As EventString
        Get
            Return _TextChanged
        End Get
        Set(ByVal Value As EventString)
            ' Stores the text-changed script only.
            _TextChanged = Value
        End Set
    End Property

    ''' <summary>
    ''' 文本框的值改变后执行
    ''' </summary>
    Private _TextChanged As EventString

    ''' <summary>
    ''' 值改变后执行
    ''' </summary>
    Private _ValueChanged As EventString

#End Region

End Class
#End Region

#Region "DateTimePickerProperty"
''' <summary>
''' 日期时间选择框属性
''' </summary>
Friend Class DateTimePickerProperty
    Inherits ControlPropertyBase

#Region "基本属性"
    ''' <summary>
    ''' 名称
    ''' </summary>
    <PropertyOrder(1), DisplayName("名称"), Category("基本"), MergableProperty(False)> _
    Public Overrides Property Name() As String
        Get
            ' Grid-attribute override over the base Name.
            Return MyBase.Name
        End Get
        Set(ByVal Value As String)
            MyBase.Name = Value
        End Set
    End Property

    ''' <summary>
    ''' 日期时间选择框
    ''' </summary>
    Private _DateTimePicker As C1DropDownControl

    ''' <summary>
    ''' 初始值
    ''' </summary>
    <PropertyOrder(2.2), DisplayName("初始值"), Category("基本"), MergableProperty(True)> _
    Public Property Value() As Date
        Get
            Return _Value
        End Get
        Set(ByVal Value As Date)
            ' _Value keeps the Date exactly as given, even Date.MinValue, so the getter never
            ' returns DBNull.
            _Value = Value
            ' Date.MinValue stands for "no value", so the control receives DBNull and shows empty.
            ' A fresh object whose _Value is still the Date default (equal to Date.MinValue)
            ' therefore pushes DBNull. CObj gives both branches of If a common Object type, which
            ' the two-way If needs.
            _DateTimePicker.Value = If(Value = Date.MinValue, CObj(DBNull.Value), Value)
        End Set
    End Property
    Private _Value As Date

    ''' <summary>
    ''' 绑定到
    ''' </summary>
    <PropertyOrder(2.1), DisplayName("绑定到"), Category("基本"), MergableProperty(False), Editor(GetType(BindingFieldPropertyEditor), GetType(UITypeEditor))> _
    Public Property BindingField() As String
        Get
            Return _BindingField
        End Get
        Set(ByVal Value As String)
            ' The binding is stored only. MergableProperty(False) here, unlike the text box
            ' classes, hides it when several pickers are selected.
            _BindingField = Value
        End Set
    End Property
    Private _BindingField As String

    ''' <summary>
    ''' 是否只读
    ''' </summary>
    <PropertyOrder(2.3), DisplayName("只读"), Category("基本"), Description("禁止用户修改。"), DefaultValue(BooleanEnum.FalseString), MergableProperty(True)> _
    Public Property [ReadOnly]() As BooleanEnum
        Get
            Return _ReadOnly
        End Get
        Set(ByVal Value As BooleanEnum)
            _ReadOnly = Value
            ' Default copies _Window2.MainTable.ReadOnly once, at set time. Any other member is
            ' converted with CBool.
            If _ReadOnly = BooleanEnum.Default Then
                _DateTimePicker.ReadOnly = _Window2.MainTable.ReadOnly
            Else
                _DateTimePicker.ReadOnly = CBool(_ReadOnly)
            End If
        End Set
    End Property
    Private _ReadOnly As BooleanEnum

    ''' <summary>
    ''' 日期时间格式
    ''' </summary>
    <PropertyOrder(20), DisplayName("日期时间格式"), Category("基本"), DefaultValue(DateTimeFormatEnum.Date)> _
    Public Property [DateTimeFormat]() As DateTimeFormatEnum
        Get
            Return _DateTimeFormat
        End Get
        Set(ByVal Value As DateTimeFormatEnum)
            _DateTimeFormat = Value
            '日期、日期和时间、日期和长时间、短时间、长时间; 默认时日期 (有时间时带时间)
            Dim formats As String() = {Nothing, "d", "g", "G", "t", "T"}
            _DateTimePicker.CustomFormat = formats(Value)
            ' The enum value is recorded, not the format string derived from it.
            SetProperty("DateTimeFormat", Value)
        End Set
    End Property
    Private _DateTimeFormat As DateTimeFormatEnum
#End Region

#Region "外观"

    ''' <summary>
    ''' 设置文本在控件中的对齐方式
    ''' </summary>
    <PropertyOrder(0.1), DisplayName("文本位置"), Category("外观"), DefaultValue(HorizontalAlignment.Left), MergableProperty(True)> _
    Public Property TextAlign() As HorizontalAlignment
        Get
            Return _DateTimePicker.TextAlign
        End Get
        Set(ByVal Value As HorizontalAlignment)
            ' Written to the drop-down control, then recorded.
            _DateTimePicker.TextAlign = Value
            SetProperty("TextAlign", Value)
        End Set
    End Property


    ''' <summary>
    ''' 边框
    ''' </summary>
    <PropertyOrder(0.2), DisplayName("边框"), Category("外观"), DefaultValue(BorderStyle.Fixed3D), MergableProperty(True)> _
    Public Property BorderStyle() As BorderStyle
        Get
            Return _DateTimePicker.BorderStyle
        End Get
        Set(ByVal Value As BorderStyle)
            ' Written to the control, then recorded, with Fixed3D as the grid default.
            _DateTimePicker.BorderStyle = Value
            SetProperty("BorderStyle", Value)

        End Set
    End Property

#End Region

#Region "输入控制"

    ''' <summary>
    ''' 显示下拉按钮
    ''' </summary>
    <PropertyOrder(3), DisplayName("下拉按钮"), Category("输入控制"), DefaultValue(True), MergableProperty(True)> _
    Public Property ShowDropDownButton() As Boolean
        Get
            Return _DateTimePicker.ShowDropDownButton
        End Get
        Set(ByVal Value As Boolean)
            ' The control holds the flag, and True is the grid default.
            _DateTimePicker.ShowDropDownButton = Value
            SetProperty("ShowDropDownButton", Value)
        End Set
    End Property

    ''' <summary>
    ''' 显示周数
    ''' </summary>
    <PropertyOrder(4), DisplayName("显示周数"), Category("输入控制"), DefaultValue(False), MergableProperty(True)> _
    Public Property ShowWeekNumbers() As Boolean
        Get
            Return _ShowWeekNumbers
        End Get
        Set(ByVal Value As Boolean)
            ' Stored and recorded only. _DateTimePicker is not changed, so the preview calendar
            ' does not show week numbers.
            _ShowWeekNumbers = Value
            SetProperty("ShowWeekNumbers", Value)
        End Set
    End Property
    Private _ShowWeekNumbers As Boolean

    ''' <summary>
    ''' 日历维数
    ''' </summary>
    <PropertyOrder(5), DisplayName("日历维数"), Category("输入控制"), MergableProperty(True)> _
    Public Property CalendarDimensions() As Size
        Get
            Return _CalendarDimensions
        End Get
        Set(ByVal Value As Size)
            ' The size is stored and recorded without any check, so a zero or negative size is
            ' accepted. With no DefaultValue, a new object starts at Size.Empty.
            _CalendarDimensions = Value
            SetProperty("CalendarDimensions", Value)
        End Set
    End Property
    Private _CalendarDimensions As Size
#End Region

#Region "事件"

    ''' <summary>
    ''' 文本框的值改变后执行
    ''' </summary>
    <PropertyOrder(0.1), Description("文本改变后执行"), IsEventProperty(True), HelpID("0768"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Category("事件")> _
    Public Property TextChanged() As EventString
        Get
            ' In this class TextChanged is ordered before ValueChanged, the reverse of the text
            ' box classes. Both are storage-only script slots.
            Return _TextChanged
        End Get
        Set(ByVal Value As EventString)
            _TextChanged = Value
        End Set
    End Property
    Private _TextChanged As EventString


    ''' <summary>
    ''' 值改变后执行
    ''' </summary>
    <PropertyOrder(0.2), Description("值改变后执行"), IsEventProperty(True), HelpID("0769"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Category("事件")> _
    Public Property ValueChanged() As EventString
        Get
            Return _ValueChanged
        End Get
        Set(ByVal Value As EventString)
            ' Stores the value-changed script only.
            _ValueChanged = Value
        End Set
    End Property
    Private _ValueChanged As EventString


#End Region

End Class
#End Region

#Region "NumericComboBoxProperty"
''' <summary>
''' 数值组合框属性
''' </summary>
Friend Class NumericComboBoxProperty
    Inherits ControlPropertyBase

#Region "基本属性"

    ''' <summary>
    ''' 名称
    ''' </summary>
    <PropertyOrder(1), DisplayName("名称"), Category("基本"), MergableProperty(False)> _
    Public Overrides Property Name() As String
        Get
            ' Grid-attribute override over the base Name.
            Return MyBase.Name
        End Get
        Set(ByVal Value As String)
            MyBase.Name = Value
        End Set
    End Property

    ''' <summary>
    ''' 数值组合框
    ''' </summary>
    Private _NumericComboBox As C1DropDownControl

    ''' <summary>
    ''' 初始值
    ''' </summary>
    <PropertyOrder(2.2), DisplayName("初始值"), Category("基本"), MergableProperty(True)> _
    Public Property Value() As String
        Get
            Return _Value
        End Get
        Set(ByVal Value As String)
            ' Empty text and Nothing pass, since VB compares Nothing as equal to "". Anything else
            ' must satisfy IsNumeric. In a culture that uses '.' as the decimal separator, "12.5"
            ' is stored, while "12a" throws ArgumentException before _Value or the control change,
            ' so a rejected entry leaves the old value in place.
            If Value <> "" AndAlso IsNumeric(Value) = False Then
                Throw New ArgumentException("只能是数字")
            End If
            _Value = Value
            ' The validated text goes to the control as a string, and no numeric conversion
            ' happens here.
            _NumericComboBox.Value = Value
        End Set
    End Property
    Private _Value As String

    ''' <summary>
    ''' 绑定到
    ''' </summary>
    <PropertyOrder(2.1), DisplayName("绑定到"), Category("基本"), MergableProperty(False), Editor(GetType(BindingFieldPropertyEditor), GetType(UITypeEditor))> _
      Public Property BindingField() As String
        Get
            Return _BindingField
        End Get
        Set(ByVal Value As String)
            ' Stored only. MergableProperty(False) hides it during multi-selection.
            _BindingField = Value
        End Set
    End Property
    Private _BindingField As String

    ''' <summary>
    ''' 是否只读
    ''' </summary>
    <PropertyOrder(2.3), DisplayName("只读"), Category("基本"), Description("禁止用户修改。"), DefaultValue(BooleanEnum.FalseString), MergableProperty(True)> _
    Public Property [ReadOnly]() As BooleanEnum
        Get
            Return _ReadOnly
        End Get
        Set(ByVal Value As BooleanEnum)
            _ReadOnly = Value
            ' Same tri-state rule as the other classes: Default copies the main table flag at set
            ' time, and anything else goes through CBool.
            If _ReadOnly = BooleanEnum.Default Then
                _NumericComboBox.ReadOnly = _Window2.MainTable.ReadOnly
            Else
                _NumericComboBox.ReadOnly = CBool(_ReadOnly)
            End If
        End Set
    End Property
    Private _ReadOnly As BooleanEnum
#End Region

#Region "外观"

    ''' <summary>
    ''' 设置文本在控件中的对齐方式
    ''' </summary>
    <PropertyOrder(0.1), DisplayName("文本位置"), Category("外观"), DefaultValue(HorizontalAlignment.Left), MergableProperty(True)> _
    Public Property TextAlign() As HorizontalAlignment
        Get
            Return _NumericComboBox.TextAlign
        End Get
        Set(ByVal Value As HorizontalAlignment)
            ' Written to the control, then recorded.
            _NumericComboBox.TextAlign = Value
            SetProperty("TextAlign", Value)
        End Set
    End Property


    ''' <summary>
    ''' 边框
    ''' </summary>
    <PropertyOrder(0.2), DisplayName("边框"), Category("外观"), DefaultValue(BorderStyle.Fixed3D), MergableProperty(True)> _
    Public Property BorderStyle() As BorderStyle
        Get
            Return _NumericComboBox.BorderStyle
        End Get
        Set(ByVal Value As BorderStyle)
            ' Written to the control, then recorded, with Fixed3D as the grid default.
            _NumericComboBox.BorderStyle = Value
            SetProperty("BorderStyle", Value)

        End Set
    End Property

#End Region

#Region "输入控制"

    ''' <summary>
    ''' 格式符号
    ''' </summary>
    <PropertyOrder(1.1), DisplayName("格式符号"), Category("输入控制"), MergableProperty(True)> _
    Public Property FormatString() As String
        Get
            Return _FormatString
        End Get
        Set(ByVal Value As String)
            ' Because of Option Compare Text, this match ignores case. "f2" matches "F2" and is
            ' stored as typed, in lower case.
            Select Case Value
                ' The accepted codes are P0 to P2 and C, D, E, F and N with 0 to 4 decimals. "P3"
                ' is rejected, but "p1" is accepted.
                Case "P2", "P1", "P0", "C0", "C2", "C1", "C4", "C3", "D0", "D1", "D2", "D3", "D4", "e0", "e1", "e2", "e3", "e4", _
                    "E0", "E1", "E2", "E3", "E4", "F0", "F1", "F2", "F3", "F4", "n0", "n1", "n2", "n3", "n4", "N0", "N1", "N2", "N3", "N4"
                    ' The field, the control's CustomFormat and the SetProperty record all change
                    ' together, and only for an accepted code.
                    _FormatString = Value
                    _NumericComboBox.CustomFormat = Value
                    SetProperty("FormatString", Value)
                Case Else
                    ' Anything else throws, including "" and Nothing, so once a format is set it
                    ' cannot be cleared from the grid. A rejected code leaves all three stores
                    ' unchanged.
                    Throw New ArgumentException("无效的格式符号。")

            End Select
        End Set
    End Property
    Private _FormatString As String

    ''' <summary>
    ''' 显示微调按钮
    ''' </summary>
    <PropertyOrder(2), DisplayName("微调按钮"), Category("输入控制"), DefaultValue(True), MergableProperty(True)> _
      Public Property ShowUpDownButtons() As Boolean
        Get
            Return _NumericComboBox.ShowUpDownButtons
        End Get
        Set(ByVal Value As Boolean)
            ' The control holds the flag, and True is the grid default.
            _NumericComboBox.ShowUpDownButtons = Value
            SetProperty("ShowUpDownButtons", Value)
        End Set
    End Property

    ''' <summary>
    ''' 显示下拉按钮
    ''' </summary>
    <PropertyOrder(3), DisplayName("下拉按钮"), Category("输入控制"), DefaultValue(True), MergableProperty(True)> _
    Public Property ShowDropDownButton() As Boolean
        Get
            Return _NumericComboBox.ShowDropDownButton
        End Get
        Set(ByVal Value As Boolean)
            ' The control holds the flag, and True is the grid default.
            _NumericComboBox.ShowDropDownButton = Value
            SetProperty("ShowDropDownButton", Value)
        End Set
    End Property

    ''' <summary>
    ''' 微调增量
    ''' </summary>
    <PropertyOrder(4), DisplayName("微调增量"), Category("输入控制"), Description("单击微调按钮时，增加或减少的值。"), DefaultValue(1), MergableProperty(True)> _
    Public Property Increment() As Integer
        Get
            Return _Increment
        End Get
        Set(ByVal Value As Integer)
            ' The field starts at 1 to match DefaultValue(1). No range check is made, so zero or
            ' negative steps are accepted.
            _Increment = Value
            ' The field is typed as C1DropDownControl, so this cast needs the actual control to be
            ' a C1NumericEdit. Any other type throws InvalidCastException.
            CType(_NumericComboBox, C1NumericEdit).Increment = Value
            SetProperty("Increment", Value)
        End Set
    End Property
    Private _Increment As Integer = 1

#End Region


#Region "事件"

    ''' <summary>
    ''' 文本框的值改变后执行
    ''' </summary>
    <PropertyOrder(0.1), Description("文本改变后执行"), IsEventProperty(True), HelpID("0768"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Category("事件")> _
    Public Property TextChanged() As EventString
        Get
            ' Storage-only script slot, ordered before ValueChanged.
            Return _TextChanged
        End Get
        Set(ByVal Value As EventString)
            _TextChanged = Value
        End Set
    End Property
    Private _TextChanged As EventString


    ''' <summary>
    ''' 值改变后执行
    ''' </summary>
    <PropertyOrder(0.2), Description("值改变后执行"), IsEventProperty(True), HelpID("0769"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Category("事件")> _
    Public Property ValueChanged() As EventString
        Get
            Return _ValueChanged
        End Get
        Set(ByVal Value As EventString)
            ' Stores the value-changed script only.
            _ValueChanged = Value
        End Set
    End Property
    Private _ValueChanged As EventString


#End Region

End Class
#End Region

#Region "CheckBoxProperty"


''' <summary>
''' 复选框属性
''' </summary>
Friend Class CheckBoxProperty
    Inherits ControlPropertyBase

#Region "基本属性"

    ''' <summary>
    ''' 复选框
    ''' </summary>
    Private _CheckBox As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' 绑定到
    ''' </summary>
    <PropertyOrder(2.2), DisplayName("绑定到"), Category("基本"), MergableProperty(False), Editor(GetType(BindingFieldPropertyEditor), GetType(UITypeEditor))> _
    Public Property BindingField() As String
        Get
            Return _BindingField
        End Get
        Set(ByVal Value As String)
            ' This class has no Name override, so the base Name appears with the base class's
            ' attributes. The binding itself is stored only.
            _BindingField = Value
        End Set
    End Property
    Private _BindingField As String

    ''' <summary>
    ''' 是否只读
    ''' </summary>
    <PropertyOrder(2.3), DisplayName("只读"), Category("基本"), Description("是否禁止用户修改。"), DefaultValue(BooleanEnum.FalseString), MergableProperty(True)> _
    Public Property [ReadOnly]() As BooleanEnum
        Get
            Return _ReadOnly
        End Get
        Set(ByVal Value As BooleanEnum)
            ' Read-only is shown by disabling the check box, so Enabled is the inverse of the
            ' resolved flag.
            _ReadOnly = Value
            If _ReadOnly = BooleanEnum.Default Then
                ' For example, when the main table is read-only, Enabled becomes False. As
                ' elsewhere, this is copied once at set time.
                _CheckBox.Enabled = Not _Window2.MainTable.ReadOnly
            Else
                ' An explicit member goes through CBool, then is negated for Enabled.
                _CheckBox.Enabled = Not CBool(_ReadOnly)
            End If
        End Set
    End Property
    Private _ReadOnly As BooleanEnum

    ''' <summary>
    ''' 设置文本
    ''' </summary>
    <PropertyOrder(2.4), DisplayName("标题"), Category("基本"), MergableProperty(True)> _
    Public Overridable Property Text() As String
        Get
            ' This is the only property here that tolerates a missing control, returning Nothing.
            ' The setter silently does nothing in that case. The caption is not passed to
            ' SetProperty.
            If _CheckBox Is Nothing Then
                Return Nothing
            Else
                Return _CheckBox.Text
            End If
        End Get
        Set(ByVal Value As String)
            If _CheckBox IsNot Nothing Then
                _CheckBox.Text = Value
            End If
        End Set
    End Property


    ''' <summary>
    ''' 选中
    ''' </summary>
    <PropertyOrder(2.5), DisplayName("选中"), Category("基本"), DefaultValue(False), MergableProperty(True)> _
    Public Property Checked() As Boolean
        Get
            Return _CheckBox.Checked
        End Get
        Set(ByVal Value As Boolean)
            ' The checked state lives on the control and is recorded. False is the grid default.
            _CheckBox.Checked = Value
            SetProperty("Checked", Value)
        End Set
    End Property

#End Region

#Region "外观"
    ''' <summary>
    ''' 外观样式
    ''' </summary>
    <PropertyOrder(0.01), DisplayName("外观样式"), Category("外观"), DefaultValue(Appearance.Normal), MergableProperty(True)> _
    Public Property Appearance() As Appearance
        Get
            Return _CheckBox.Appearance
        End Get
        Set(ByVal Value As Appearance)
            ' The control holds the appearance, and Normal is the grid default.
            _CheckBox.Appearance = Value
            SetProperty("Appearance", Value)

        End Set
    End Property

    ''' <summary>
    ''' 复选框位置
    ''' </summary>
    <PropertyOrder(0.1), DisplayName("复选框位置"), Category("外观"), DefaultValue(ContentAlignment.MiddleLeft), MergableProperty(True)> _
    Public Property CheckAlign() As ContentAlignment
        Get
            Return _CheckBox.CheckAlign
        End Get
        Set(ByVal Value As ContentAlignment)
            ' The control holds the alignment, and MiddleLeft is the grid default.
            _CheckBox.CheckAlign = Value
            SetProperty("CheckAlign", Value)
        End Set
    End Property

    ''' <summary>
    ''' 文本位置
    ''' </summary>
    <PropertyOrder(0.2), DisplayName("文本位置"), Category("外观"), DefaultValue(ContentAlignment.MiddleLeft), MergableProperty(True)> _
    Public Property TextAlign() As ContentAlignment
        Get
            Return _CheckBox.TextAlign
        End Get
        Set(ByVal Value As ContentAlignment)
            ' This class uses ContentAlignment, which covers both axes, unlike the
            ' HorizontalAlignment used by the text classes.
            _CheckBox.TextAlign = Value
            SetProperty("TextAlign", Value)
        End Set
    End Property



    ''' <summary>
    ''' 图像对齐方式
    ''' </summary>
    <PropertyOrder(0.3), DisplayName("图标位置"), Category("外观"), DefaultValue(ContentAlignment.MiddleCenter), MergableProperty(True)> _
    Public Property ImageAlign() As ContentAlignment
        Get
            Return _CheckBox.ImageAlign
        End Get
        Set(ByVal Value As ContentAlignment)
            ' The control holds the alignment, and MiddleCenter is the grid default.
            _CheckBox.ImageAlign = Value
            SetProperty("ImageAlign", Value)
        End Set
    End Property

    ''' <summary>
    ''' 文本与图标的相对位置
    ''' </summary>
    <PropertyOrder(0.4), DisplayName("相对位置"), Category("外观"), Description("设置文本和图标的相对位置。"), DefaultValue(TextImageRelation.Overlay), MergableProperty(True)> _
    Public Property TextImageRelation() As TextImageRelation
        Get
            Return _CheckBox.TextImageRelation
        End Get
        Set(ByVal Value As TextImageRelation)
            ' The control holds the layout of text against image, and Overlay is the grid default.
            _CheckBox.TextImageRelation = Value
            SetProperty("TextImageRelation", Value)
        End Set
    End Property

    ''' <summary>
    ''' 图标
    ''' </summary>
    <PropertyOrder(0.5), DisplayName("图标"), Category("外观"), Editor(GetType(ImageSelector), GetType(UITypeEditor)), MergableProperty(True)> _
    Public Property ImageFile() As String
        Get
            Return _ImageFile
        End Get
        Set(ByVal Value As String)
            _ImageFile = Value
            ' The path is recorded before the image lookup, so the recorded name changes even if
            ' the lookup below throws.
            SetProperty("ImageFile", Value)
            ' Empty or Nothing clears the image. Otherwise a leading "Images\" prefix of 7
            ' characters is removed before looking up Globals.Images, so "Images\ok.png" is looked
            ' up as "ok.png". StartsWith is a method call, so Option Compare Text does not apply
            ' and the prefix check is case-sensitive.
            _CheckBox.Image = If(String.IsNullOrEmpty(Value), Nothing, Globals.Images(If(Value.StartsWith("Images\"), Value.Substring(7), Value)))

        End Set
    End Property
    Private _ImageFile As String


#End Region

#Region "事件"
    ''' <summary>
    ''' 选中属性发生变化后执行
    ''' </summary>
    <PropertyOrder(0.1), Description("选中属性发生变化后执行。"), IsEventProperty(True), HelpID("0781"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Category("事件")> _
    Public Property CheckedChanged() As EventString
        Get
            Return _CheckedChanged
        End Get
        Set(ByVal Value As EventString)
            ' Storage-only script slot for checked-state changes.
            _CheckedChanged = Value
        End Set
    End Property
    Private _CheckedChanged As EventString

#End Region

End Class

#End Region


#Region "SplitContainerProperty"
''' <summary>
''' 分区容器属性
''' </summary>
Friend Class SplitContainerProperty
    Inherits ControlPropertyBase

#Region "Panel1"
    ''' <summary>
    ''' 面板1名称
    ''' </summary>
    Private _Panel1Name As String

#End Region

#Region "Panel2"
    ''' <summary>
    ''' 面板2名称
    ''' </summary>
    Private _Panel2Name As String
#End Region

#Region "SplitContainer"
    ''' <summary>
    ''' 分区容器
    ''' </summary>
    Private _SplitContainer As CustomSplitContainer

#End Region

#Region "SplitContainer+Panel"

    ''' <summary>
    ''' 停靠
    ''' </summary>
    <PropertyOrder(5.1), DisplayName("停靠"), Category("位置"), DefaultValue(DockStyle.None), MergableProperty(False), Description("停靠到容器的指定边框。")> _
    Public Property Dock() As DockStyle
        Get
            ' Docking is read from and written to the container. MergableProperty(False) keeps it
            ' out of multi-selection.
            Return _SplitContainer.Dock
        End Get
        Set(ByVal Value As DockStyle)
            _SplitContainer.Dock = Value
            SetProperty("Dock", Value)
        End Set
    End Property

    ''' <summary>
    ''' 方向
    ''' </summary>
    <PropertyOrder(3.2), DisplayName("方向"), Category("基本"), Description("指示水平分割还是垂直分割"), DefaultValue(Orientation.Vertical), MergableProperty(True)> _
    Public Property Orientation() As Orientation
        Get
            Return _SplitContainer.Orientation
        End Get
        Set(ByVal Value As Orientation)
            ' The split direction lives on the container and is recorded, with Vertical as the
            ' grid default.
            _SplitContainer.Orientation = Value
            SetProperty("Orientation", Value)

        End Set
    End Property

    ''' <summary>
    ''' 边框
    ''' </summary>
    <PropertyOrder(3.1), DisplayName("边框"), Category("外观"), DefaultValue(BorderStyle.None), MergableProperty(True)> _
    Public Property BorderStyle() As BorderStyle
        Get
            Return _SplitContainer.BorderStyle
        End Get
        Set(ByVal Value As BorderStyle)
            ' The container holds the border style, and None is the grid default here, not
            ' Fixed3D.
            _SplitContainer.BorderStyle = Value
            SetProperty("BorderStyle", Value)

        End Set
    End Property


    ''' <summary>
    ''' 分割条宽度
    ''' </summary>
    <PropertyOrder(3.4), DisplayName("分割条宽度"), Category("外观"), DefaultValue(4), MergableProperty(True)> _
    Public Property SplitterWidth() As Integer
        Get
            Return _SplitContainer.SplitterWidth
        End Get
        Set(ByVal Value As Integer)
            ' Widths below 1 throw before the container or SetProperty are touched. For example, 0
            ' is rejected while 1 is accepted.
            If Value < 1 Then
                Throw New ArgumentException("分割条的宽度必须等于或大于 1 像素")
            End If
            _SplitContainer.SplitterWidth = Value
            SetProperty("SplitterWidth", Value)
        End Set
    End Property


    ''' <summary>
    ''' 固定分割条
    ''' </summary>
    <PropertyOrder(3.5), DisplayName("固定分割条"), Category("外观"), Description("是否禁止移动分割条。"), DefaultValue(False), MergableProperty(True)> _
    Public Property IsSplitterFixed() As Boolean
        Get
            Return _IsSplitterFixed
        End Get
        Set(ByVal Value As Boolean)
            ' The getter returns the field, so the field and the container must be written
            ' together.
            _IsSplitterFixed = Value
            _SplitContainer.IsSplitterFixed = Value
            SetProperty("IsSplitterFixed", Value)
        End Set
    End Property
    Private _IsSplitterFixed As Boolean

    ''' <summary>
    ''' 固定分区
    ''' </summary>
    <PropertyOrder(3.6), DisplayName("固定分区"), Category("外观"), Description("固定其中一个分区的大小，使得其大小不随分区面板大小的调整而调整。"), OnlyForDesigner(True), DefaultValue(FixedPanel.Panel1), MergableProperty(True)> _
    Public Property FixedPanel() As FixedPanel
        Get
            Return _SplitContainer.FixedPanel
        End Get
        Set(ByVal Value As FixedPanel)
            ' Any fixed panel other than None sets IsFireCalculateResize on the owning window.
            ' Choosing None does not clear that flag here.
            If Value <> FixedPanel.None Then
                GetWindow().IsFireCalculateResize = True
            End If
            ' The container holds the value; OnlyForDesigner(True) is attached to this property.
            _SplitContainer.FixedPanel = Value
            SetProperty("FixedPanel", Value)
        End Set
    End Property
#End Region

#Region "Panel1"
    ''' <summary>
    ''' 背景颜色
    ''' </summary>
    <PropertyOrder(1), DisplayName("背景颜色"), Category("外观(Panel1)"), MergableProperty(True)> _
    Public Property BackColorOfPanel1() As Color
        Get
            Return _SplitContainer.Panel1.BackColor
        End Get
        Set(ByVal Value As Color)
            ' The colour lives on Panel1 itself. No DefaultValue is declared, so the grid offers
            ' no reset target.
            _SplitContainer.Panel1.BackColor = Value
            SetProperty("BackColorOfPanel1", Value)
        End Set
    End Property

    ''' <summary>
    ''' 自动滚动
    ''' </summary>
    <PropertyOrder(4), DisplayName("自动滚动"), Category("外观(Panel1)"), DefaultValue(False), MergableProperty(False)> _
    Public Property Panel1IsAutoScroll() As Boolean
        Get
            Return _Panel1IsAutoScroll
        End Get
        Set(ByVal Value As Boolean)
            _Panel1IsAutoScroll = Value
            ' The field backs the getter, and the panel's AutoScroll is kept equal to it.
            _SplitContainer.Panel1.AutoScroll = Value
            SetProperty("Panel1IsAutoScroll", Value)
        End Set
    End Property
    Private _Panel1IsAutoScroll As Boolean

    ''' <summary>
    ''' 面板默认隐藏
    ''' </summary>
    <PropertyOrder(5), DisplayName("默认隐藏"), Category("外观(Panel1)"), DefaultValue(False), MergableProperty(False)> _
    Public Property Panel1Collapsed() As Boolean
        Get
            Return _SplitContainer.Panel1Collapsed
        End Get
        Set(ByVal Value As Boolean)
            ' The collapsed state is read back from the container, so there is no field to keep in
            ' step.
            _SplitContainer.Panel1Collapsed = Value

            SetProperty("Panel1Collapsed", Value)
        End Set
    End Property


#End Region

#Region "Panel2"
    ''' <summary>
    ''' 背景颜色
    ''' </summary>
    <PropertyOrder(1), DisplayName("背景颜色"), Category("外观(Panel2)"), MergableProperty(True)> _
    Public Property BackColorOfPanel2() As Color
        Get
            Return _SplitContainer.Panel2.BackColor
        End Get
        Set(ByVal Value As Color)
            ' Mirrors Panel1: the colour lives on Panel2 and is recorded.
            _SplitContainer.Panel2.BackColor = Value
            SetProperty("BackColorOfPanel2", Value)
        End Set
    End Property

    ''' <summary>
    ''' 自动滚动
    ''' </summary>
    <PropertyOrder(4), DisplayName("自动滚动"), Category("外观(Panel2)"), DefaultValue(False), MergableProperty(False)> _
    Public Property Panel2IsAutoScroll() As Boolean
        Get
            Return _Panel2IsAutoScroll
        End Get
        Set(ByVal Value As Boolean)
            _Panel2IsAutoScroll = Value
            ' The field backs the getter, and Panel2.AutoScroll is kept equal to it.
            _SplitContainer.Panel2.AutoScroll = Value

            SetProperty("Panel2IsAutoScroll", Value)
        End Set
    End Property
    Private _Panel2IsAutoScroll As Boolean

    ''' <summary>
    ''' 面板默认隐藏
    ''' </summary>
    <PropertyOrder(5), DisplayName("默认隐藏"), Category("外观(Panel2)"), DefaultValue(False), MergableProperty(False)> _
    Public Property Panel2Collapsed() As Boolean
        Get
            Return _SplitContainer.Panel2Collapsed
        End Get
        Set(ByVal Value As Boolean)
            ' Read back from the container, mirroring Panel1Collapsed.
            _SplitContainer.Panel2Collapsed = Value

            SetProperty("Panel2Collapsed", Value)
        End Set
    End Property


    ''' <summary>
    ''' 固定分区的值
    ''' </summary>
    <PropertyOrder(400), Browsable(False)> _
    Public Property SplitterDistance2() As Integer
        Get
            ' Browsable(False) keeps this off the grid. It is plain storage backed by a Friend
            ' field, with no control write and no SetProperty call.
            Return _SplitterDistance2
        End Get
        Set(ByVal Value As Integer)
            _SplitterDistance2 = Value
        End Set
    End Property
    Friend _SplitterDistance2 As Integer


    ''' <summary>
    ''' 固定分区的值
    ''' </summary>
    <PropertyOrder(400), Browsable(False)> _
    Public Property FixedPanel2() As FixedPanel
        Get
            ' Hidden, storage-only companion to SplitterDistance2, backed by a Friend field that
            ' other code in the assembly may set directly.
            Return _FixedPanel2
        End Get
        Set(ByVal Value As FixedPanel)
            _FixedPanel2 = Value

        End Set
    End Property
    Friend _FixedPanel2 As FixedPanel
#End Region

#Region "事件"
    ''' <summary>
    ''' 移动分割条之后执行
    ''' </summary>
    <PropertyOrder(0.1), Description("移动分割条之后执行"), IsEventProperty(True), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Category("事件"), HelpID("0829")> _
    Public Property SplitterMoved() As EventString
        Get
            ' Stores the script for after the splitter moves, edited with CodeEditor. It is
            ' neither applied to the container nor passed to SetProperty.
            Return _SplitterMoved
        End Get
        Set(ByVal Value As EventString)
            _SplitterMoved = Value
        End Set
    End Property
    Private _SplitterMoved As EventString

#End Region

End Class
#End Region
