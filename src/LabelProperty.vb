' Exposes a label's settings as editable, categorized properties with Chinese display names. Text
' keeps its own cached copy and also pushes each value to the wrapped label. AutoSize, BorderStyle
' and TextAlign store nothing here and read and write the label directly. _label1 must hold a
' label before Text is set or any of those three is read or written, or a NullReferenceException
' follows.
Option Compare Text
Option Strict On
Option Explicit On

''' <summary>
''' Label的属性设置
''' </summary>
Friend Class LabelProperty
    Inherits ControlPropertyBase

    ''' <summary>
    ''' Only the Text getter and BindingField work without touching this label.
    ''' </summary>
    Private _label1 As System.Windows.Forms.Label

    ''' <summary>
    ''' 文本，用于显示。
    ''' </summary>
    <System.ComponentModel.Editor(GetType(TextEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    <System.ComponentModel.Category("基本")> _
    <PropertyOrder(2)> _
    <System.ComponentModel.MergableProperty(True)> _
    <System.ComponentModel.DisplayName("文本")> _
    Public Overridable Shadows Property Text() As String
        Get
            ' Returns the cached value, not _label1.Text, so a change made directly on the label
            ' is not seen here.
            Return _Text
        End Get
        Set(ByVal Value As String)
            ' The cache is updated before the label, so it keeps the new value even if the label
            ' call throws.
            _Text = Value
            _label1.Text = Value
        End Set
    End Property
    ''' <summary>
    ''' Stays Nothing until Text is first assigned.
    ''' </summary>
    Private _Text As String


    ''' <summary>
    ''' 文本绑定字段
    ''' </summary>
    <System.ComponentModel.Category("基本")> _
    <PropertyOrder(2.1)> _
    <System.ComponentModel.MergableProperty(True)> _
    <System.ComponentModel.DisplayName("绑定到")> _
    <System.ComponentModel.DefaultValue("")> _
    <System.ComponentModel.Editor(GetType(BindingFieldPropertyEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    Public Shadows Property BindingField() As String

    ''' <summary>
    ''' 是否自动大小
    ''' </summary>
    <System.ComponentModel.DisplayName("自动大小")> _
    <System.ComponentModel.Category("位置")> _
    <PropertyOrder(5.1)> _
    <System.ComponentModel.MergableProperty(True)> _
    <System.ComponentModel.DefaultValue(True)> _
    Public Shadows Property AutoSize() As Boolean
        Get
            ' Pass-through with no local copy, so reading always reflects the label's current
            ' state.
            Return _label1.AutoSize
        End Get
        Set(ByVal Value As Boolean)
            _label1.AutoSize = Value
        End Set
    End Property


    ''' <summary>
    ''' 边框样式
    ''' </summary>
    <System.ComponentModel.DisplayName("边框")> _
    <System.ComponentModel.Category("外观")> _
    <PropertyOrder(3.1)> _
    <System.ComponentModel.MergableProperty(True)> _
    <System.ComponentModel.DefaultValue(System.Windows.Forms.BorderStyle.None)> _
    Public Shadows Property BorderStyle() As System.Windows.Forms.BorderStyle
        Get
            Return _label1.BorderStyle
        End Get
        Set(ByVal Value As System.Windows.Forms.BorderStyle)
            ' Shadows hides the base member, so callers holding this object as ControlPropertyBase
            ' do not reach this version.
            _label1.BorderStyle = Value
        End Set
    End Property


    ''' <summary>
    ''' 文本的对齐方式
    ''' </summary>
    <System.ComponentModel.Category("外观")> _
    <PropertyOrder(0.1)> _
    <System.ComponentModel.MergableProperty(True)> _
    <System.ComponentModel.DefaultValue(System.Drawing.ContentAlignment.TopLeft)> _
    <System.ComponentModel.DisplayName("文本位置")> _
    Public Shadows Property TextAlign() As System.Drawing.ContentAlignment
        Get
            Return _label1.TextAlign
        End Get
        Set(ByVal Value As System.Drawing.ContentAlignment)
            _label1.TextAlign = Value
        End Set
    End Property

End Class
