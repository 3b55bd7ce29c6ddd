' Designer description of a ribbon tab. It has write-only title, tooltip, enabled, visible, group
' list and icon properties, plus five event-code slots. Each setter only stores its value into a
' private field, except Items, which keeps nothing. Property grid order runs from 2.0 to 7.0 for
' properties and from 1.0 to 5.0 for events.
Option Compare Text
<CodeCategory("RibbonTab"),
 HelpIDAttribute("1086")>
Friend Class RibbonTab
    Inherits RibbonBase

    Private _Text As String
    ''' <summary>
    ''' 标题
    ''' </summary>
    <PropertyOrder(2.0), _
   System.ComponentModel.Category("属性"), _
   System.ComponentModel.DisplayName("标题")> _
    Public WriteOnly Property Text() As String
        Set(ByVal value As String)
            _Text = value
        End Set
    End Property

    Private _ToolTip As String
    ''' <summary>
    ''' 提示
    ''' </summary>
    <PropertyOrder(4.0), _
        System.ComponentModel.Category("属性"), _
        System.ComponentModel.DisplayName("提示")> _
    Public WriteOnly Property ToolTip() As String
        Set(ByVal value As String)
            _ToolTip = value
        End Set
    End Property

    ''' <summary>
    ''' The field starts False while the grid default is True, because DefaultValue does not
    ''' initialize it.
    ''' </summary>
    Private _Enabled As Boolean
    ''' <summary>
    ''' 可用
    ''' </summary>
    <PropertyOrder(5.0), _
        System.ComponentModel.Category("属性"), _
        System.ComponentModel.DisplayName("可用"), _
        System.ComponentModel.DefaultValue(True)> _
    Public WriteOnly Property Enabled() As Boolean
        Set(ByVal value As Boolean)
            _Enabled = value
        End Set
    End Property

    ''' <summary>
    ''' Likewise starts False despite DefaultValue(True).
    ''' </summary>
    Private _Visible As Boolean
    ''' <summary>
    ''' 可见
    ''' </summary>
    <PropertyOrder(6.0), _
   System.ComponentModel.Category("属性"), _
   System.ComponentModel.DisplayName("可见"), _
   System.ComponentModel.DefaultValue(True)> _
    Public WriteOnly Property Visible() As Boolean
        Set(ByVal value As Boolean)
            _Visible = value
        End Set
    End Property

    ''' <summary>
    ''' The grid entry opens RibbonItemCollectionEditor under 功能组; the setter discards the Hashtable
    ''' it receives.
    ''' </summary>
    <PropertyOrder(7.0), _
    System.ComponentModel.Category("属性"), _
    System.ComponentModel.DisplayName("功能组"), _
    System.ComponentModel.Editor(GetType(RibbonItemCollectionEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    Public WriteOnly Property Items() As System.Collections.Hashtable
        Set(value As System.Collections.Hashtable)

        End Set
    End Property

    ''' <summary>
    ''' Edited through ImageSelector; the string is kept as given, with no check of the 16*16 size
    ''' the description mentions.
    ''' </summary>
    Private _Image As String
    ''' <summary>
    ''' 图标
    ''' </summary>
    <PropertyOrder(3.0), _
    System.ComponentModel.Category("属性"), _
    System.ComponentModel.Description("一个16*16尺寸的图标，或者对应大小的图片。"), _
    System.ComponentModel.DisplayName("图标"), _
    System.ComponentModel.Editor(GetType(ImageSelector), GetType(System.Drawing.Design.UITypeEditor))> _
    Public WriteOnly Property Image() As String
        Set(value As String)
            _Image = value
        End Set
    End Property

#Region "事件定义"
    ''' <summary>
    ''' Event slots store EventString code edited in CodeEditor and are marked by IsEventProperty.
    ''' </summary>
    Private _SelectTab As EventString
    ''' <summary>
    ''' 选择功能区后执行。
    ''' </summary>
    <PropertyOrder(1.0), _
     IsEventProperty(), _
    System.ComponentModel.Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
    System.ComponentModel.Description("选择功能区后执行。"), _
    System.ComponentModel.Category("事件")> _
    Public WriteOnly Property SelectTab() As EventString
        Set(ByVal value As EventString)
            _SelectTab = value
        End Set
    End Property

    Private _DeselectTab As EventString
    ''' <summary>
    ''' 离开功能区后执行。
    ''' </summary>
    <PropertyOrder(2.0), _
     IsEventProperty(), _
    System.ComponentModel.Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
    System.ComponentModel.Description("离开功能区后执行。"), _
    System.ComponentModel.Category("事件")> _
    Public WriteOnly Property DeselectTab() As EventString
        Set(ByVal value As EventString)
            _DeselectTab = value
        End Set
    End Property

    ''' <summary>
    ''' Browsable(False) hides this slot from the grid, although it keeps the event attributes.
    ''' </summary>
    Private _DoubleClick As EventString
    ''' <summary>
    ''' 双击功能区的时候执行。
    ''' </summary>
    <PropertyOrder(3.0), _
     IsEventProperty(), _
    System.ComponentModel.Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
     System.ComponentModel.Browsable(False), _
     System.ComponentModel.Description("双击功能区的时候执行。"), _
    System.ComponentModel.Category("事件")> _
    Public WriteOnly Property DoubleClick() As EventString
        Set(ByVal value As EventString)
            _DoubleClick = value
        End Set
    End Property

    Private _MouseEnter As EventString
    ''' <summary>
    ''' 鼠标进入的时候执行。
    ''' </summary>
    <PropertyOrder(4.0), _
    IsEventProperty(), _
    System.ComponentModel.Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
    System.ComponentModel.Description("鼠标进入的时候执行。"), _
    System.ComponentModel.Category("事件")> _
    Public WriteOnly Property MouseEnter() As EventString
        Set(ByVal value As EventString)
            _MouseEnter = value
        End Set
    End Property

    Private _MouseLeave As EventString
    ''' <summary>
    ''' 鼠标离开的时候执行。
    ''' </summary>
    <PropertyOrder(5.0), _
     IsEventProperty(), _
    System.ComponentModel.Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
    System.ComponentModel.Description("鼠标离开的时候执行。"), _
    System.ComponentModel.Category("事件")> _
    Public WriteOnly Property MouseLeave() As EventString
        Set(ByVal value As EventString)
            _MouseLeave = value
        End Set
    End Property

#End Region

End Class
