' Defines a ribbon toolbar button whose properties only store values in backing fields. Attributes
' control how the designer's property grid shows those values. PropertyOrderAttribute and Category
' set the position and group of each property, Editor attaches an ImageSelector or CodeEditor UI,
' and DefaultValue decides when a value counts as changed. The two EventString properties hold
' code for mouse enter and leave; nothing in the class runs that code.
Option Compare Text
Imports System.ComponentModel

Class ToolbarButton
    Inherits RibbonItem2

#Region "属性"
    Private m_LargeImage As String
    Private m_SmallImage As String
    Private m_ToolTip As String
    ''' <summary>
    ''' These initializers must stay equal to the DefaultValue(True) attributes below, because the
    ''' grid marks and serializes a value only when it differs from DefaultValue.
    ''' </summary>
    Private m_Enabled As Boolean = True
    Private m_Visible As Boolean = True
    Private m_AutoHideText As Boolean = True
    ''' <summary>
    ''' Starts at the enum's zero value, which matches DefaultValue(0) on TextImageRelation.
    ''' </summary>
    Private m_TextImageRelation As TextImageRelationEnum
    Private m_MouseEnter As EventString
    Private m_MouseLeave As EventString
    ''' <summary>
    ''' Starts as Color.Empty, the zero value of the Color structure.
    ''' </summary>
    Private m_ForeColor As Color

    ''' <summary>
    ''' ImageSelector supplies the editing UI; the property keeps only the string the editor
    ''' returns.
    ''' </summary>
    <PropertyOrderAttribute(2), Category("属性"), _
    Description("一个32*32尺寸的图标，或者对应大小的图片。"), _
    DisplayName("大图标"), Editor(GetType(ImageSelector), GetType(System.Drawing.Design.UITypeEditor))> _
    Public Property LargeImage() As String

        Get
            Return m_LargeImage
        End Get
        Set(ByVal value As String)
            m_LargeImage = value
        End Set
    End Property

    <PropertyOrderAttribute(3), Category("属性"), _
    Description("一个16*16尺寸的图标，或者对应大小的图片。"), _
    DisplayName("小图标"), Editor(GetType(ImageSelector), GetType(System.Drawing.Design.UITypeEditor))> _
    Public Property SmallImage() As String
        Get
            Return m_SmallImage
        End Get
        Set(ByVal value As String)
            m_SmallImage = value
        End Set
    End Property

    <PropertyOrderAttribute(4), Category("属性"), _
    Description("图标和文本的相对位置。"), _
    DisplayName("图标位置"), DefaultValue(0)> _
    Public Property TextImageRelation() As TextImageRelationEnum
        Get
            Return m_TextImageRelation
        End Get
        Set(ByVal value As TextImageRelationEnum)
            m_TextImageRelation = value
        End Set
    End Property

    <PropertyOrderAttribute(5), Category("属性"), _
    DisplayName("提示")> _
    Public Property ToolTip() As String
        Get
            Return m_ToolTip
        End Get
        Set(ByVal value As String)
            m_ToolTip = value
        End Set
    End Property

    <PropertyOrderAttribute(6), Category("属性"), _
     DefaultValue(True), DisplayName("可用")> _
    Public Property Enabled() As Boolean
        Get
            Return m_Enabled
        End Get
        Set(ByVal value As Boolean)
            m_Enabled = value
        End Set
    End Property

    <PropertyOrderAttribute(7), Category("属性"), _
     DefaultValue(True), DisplayName("可见")> _
    Public Property Visible() As Boolean
        Get
            Return m_Visible
        End Get
        Set(ByVal value As Boolean)
            m_Visible = value
        End Set
    End Property

    <PropertyOrderAttribute(8), Category("属性"), _
    DisplayName("字体颜色"), DefaultValue(GetType(Color), "")> _
     Public Property ForeColor() As Color
        Get
            Return m_ForeColor
        End Get
        Set(ByVal value As Color)
            m_ForeColor = value
        End Set
    End Property

    ''' <summary>
    ''' Uses order 8, the same as ForeColor. Overridable lets a derived item change how the flag is
    ''' stored.
    ''' </summary>
    <DisplayName("自动隐藏标题"), PropertyOrderAttribute(8), DefaultValue(True), Category("属性"), _
    Description("当屏幕分辨率不够时，是否允许自动隐藏此按钮标题，以节省空间。")> _
    Public Overridable Property AutoHideText() As Boolean
        Get
            Return Me.m_AutoHideText
        End Get
        Set(ByVal value As Boolean)
            Me.m_AutoHideText = value
        End Set
    End Property
#End Region

#Region "事件处理"
    ''' <summary>
    ''' IsEventProperty and CodeEditor mark this entry as holding event code; the setter stores the
    ''' EventString and runs nothing.
    ''' </summary>
    <PropertyOrderAttribute(1), Category("事件"), _
    Description("鼠标进入的时候执行。"), _
    Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
    IsEventProperty(True)> _
    Public Property MouseEnter() As EventString
        Get
            Return m_MouseEnter
        End Get
        Set(ByVal value As EventString)
            m_MouseEnter = value
        End Set
    End Property

    ''' <summary>
    ''' The lowercase category resolves to the same CategoryAttribute because Visual Basic names are
    ''' case-insensitive.
    ''' </summary>
    <PropertyOrderAttribute(2), category("事件"), _
    Description("鼠标离开的时候执行。"), _
    Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
    IsEventProperty(True)> _
    Public Property MouseLeave() As EventString

        Get
            Return m_MouseLeave
        End Get
        Set(ByVal value As EventString)
            m_MouseLeave = value
        End Set
    End Property
#End Region

End Class
