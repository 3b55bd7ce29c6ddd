' Base for ribbon buttons and similar items. It extends RibbonBase with large 32×32 and small
' 16×16 images, text/image relation, tooltip, enabled, visible, font colour, caption auto-hiding,
' and MouseEnter and MouseLeave scripts. All properties except AutoHideText are write-only, and
' each setter copies its value into a private field. AutoHideText alone has a getter and is
' Overridable, which lets RibbonApplicationMenu pin it to False. RibbonApplicationMenu also hides
' LargeImage, SmallImage, Enabled and TextImageRelation from the grid with read-only constant
' versions.
Option Compare Text

Imports System
Imports System.Drawing
Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.Windows.Forms

'项目基类
Class RibbonItem
    Inherits RibbonBase

    Private m_LargeImage As String
    Private m_SmallImage As String
    Private m_ToolTip As String
    Private m_Enabled As Boolean
    Private m_Visible As Boolean
    Private m_AutoHideText As Boolean
    Private m_TextImageRelation As TextImageRelationEnum
    Private m_MouseEnter As EventString
    Private m_MouseLeave As EventString
    ''' <summary>
    ''' Color is a structure, so m_ForeColor starts as Color.Empty until the setter runs.
    ''' </summary>
    Private m_ForeColor As Color

    ''' <summary>
    ''' 获取或设置大图标
    ''' </summary>
    <DisplayName("大图标"), Category("属性"), Description("一个32*32尺寸的图标，或者对应大小的图片。"), Editor(GetType(ImageSelector), GetType(UITypeEditor)), PropertyOrder(2)> _
    Public WriteOnly Property LargeImage() As String
        Set(ByVal value As String)
            m_LargeImage = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置小图标
    ''' </summary>
    <DisplayName("小图标"), Category("属性"), Description("一个16*16尺寸的图标，或者对应大小的图片。"), Editor(GetType(ImageSelector), GetType(UITypeEditor)), PropertyOrder(3)> _
    Public WriteOnly Property SmallImage() As String
        Set(ByVal value As String)
            m_SmallImage = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置图标和文本的相对位置。
    ''' </summary>
    <DisplayName("图标位置"), Description("图标和文本的相对位置。"), Category("属性"), PropertyOrder(4), DefaultValue(TextImageRelationEnum.Automatic)> _
    Public WriteOnly Property TextImageRelation() As TextImageRelationEnum
        Set(ByVal value As TextImageRelationEnum)
            m_TextImageRelation = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置提示
    ''' </summary>
    <Category("属性"), DisplayName("提示"), PropertyOrder(5)> _
    Public WriteOnly Property ToolTip() As String
        Set(ByVal value As String)
            m_ToolTip = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置可用
    ''' </summary>
    <DisplayName("可用"), Category("属性"), PropertyOrder(6), DefaultValue(True)> _
    Public WriteOnly Property Enabled() As Boolean
        Set(ByVal value As Boolean)
            m_Enabled = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置可见
    ''' </summary>
    <DisplayName("可见"), Category("属性"), PropertyOrder(7), DefaultValue(True)> _
    Public WriteOnly Property Visible() As Boolean
        Set(ByVal value As Boolean)
            m_Visible = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置字体颜色
    ''' </summary>
    <DisplayName("字体颜色"), Category("属性"), PropertyOrder(8), DefaultValue(16777215)> _
    Public WriteOnly Property ForeColor() As Color
        Set(ByVal value As Color)
            m_ForeColor = value
        End Set
    End Property

    ''' <summary>
    ''' 当屏幕分辨率不够时，是否允许自动隐藏标题以节省空间
    ''' </summary>
    <DisplayName("自动隐藏标题"), Category("属性"), Description("当屏幕分辨率不够时，是否允许自动隐藏此按钮标题，以节省空间。"), PropertyOrder(8), DefaultValue(True)> _
    Public Overridable Property AutoHideText() As Boolean
        Get
            ' Returns the stored flag, which is False on a new instance until the setter runs.
            ' DefaultValue(True) affects only the grid's display and its reset.
            Return m_AutoHideText
        End Get
        Set(ByVal value As Boolean)
            m_AutoHideText = value
        End Set
    End Property

#Region "事件"

    ''' <summary>
    ''' MouseEnter and MouseLeave use the same pattern as the scripts on ContextCommand and
    ''' RibbonDropDownItem: they carry IsEventProperty and are edited with CodeEditor.
    ''' </summary>
    <Editor(GetType(CodeEditor), GetType(UITypeEditor)), Category("事件"), Description("鼠标进入的时候执行。"), PropertyOrder(1), IsEventProperty(True)> _
    Public WriteOnly Property MouseEnter() As EventString
        Set(ByVal value As EventString)
            m_MouseEnter = value
        End Set
    End Property

    <Editor(GetType(CodeEditor), GetType(UITypeEditor)), Category("事件"), Description("鼠标离开的时候执行。"), PropertyOrder(2), IsEventProperty(True)> _
    Public WriteOnly Property MouseLeave() As EventString
        Set(ByVal value As EventString)
            m_MouseLeave = value
        End Set
    End Property
#End Region
End Class
