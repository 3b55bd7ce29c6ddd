' Designer description of a toggle button built on RibbonButton. It adds a pressed state, a group
' name and a pressed-changed event slot, each stored into a private field by a write-only setter.
Option Compare Text
<HelpIDAttribute("1110"),
 CodeCategory("RibbonToggleButton")>
Friend Class RibbonToggleButton
    Inherits RibbonButton

#Region "属性定义"

    ''' <summary>
    ''' Starts False, which matches DefaultValue(False).
    ''' </summary>
    Private _Pressed As Boolean
    Private _State As Boolean
    ''' <summary>
    ''' 按下
    ''' </summary>
    <System.ComponentModel.Description("ToggleButton有两个状态，分别是按下和按起，此属性决定按钮是否处于按下状态。"), _
     System.ComponentModel.DisplayName("按下"),
     System.ComponentModel.Category("属性"), System.ComponentModel.DefaultValue(False)> _
    <PropertyOrder(1.2)> _
    Public WriteOnly Property Pressed() As Boolean
        Set(ByVal value As Boolean)
            _Pressed = value
        End Set
    End Property

    ''' <summary>
    ''' No DefaultValue, so the field starts as Nothing; the setter stores the name as given,
    ''' including an empty string.
    ''' </summary>
    Private _GroupName As String
    ''' <summary>
    ''' 所属分组名称
    ''' </summary>
    <System.ComponentModel.Description("分组名相同的状态按钮，在同一时候只能有一个被按下，也就是说，按下其中一个按钮，之前被按下的按钮将自动弹起"),
     System.ComponentModel.DisplayName("所属分组名"),
     System.ComponentModel.Category("属性")> _
    <PropertyOrder(1.202)> _
    Public WriteOnly Property GroupName() As String
        Set(ByVal value As String)
            _GroupName = value
        End Set
    End Property
#End Region

#Region "事件定义"
    ''' <summary>
    ''' Event code edited in CodeEditor, placed at order 1.1 in the 事件 category.
    ''' </summary>
    Private _PressedChanged As EventString
    ''' <summary>
    ''' 状态按钮被按下或者被弹起后执行。
    ''' </summary>
    <System.ComponentModel.Description("按钮状态(按下或按起)改变后执行。")> _
    <System.ComponentModel.Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    <IsEventProperty(), PropertyOrder(1.1), System.ComponentModel.Category("事件")> _
    Public WriteOnly Property PressedChanged() As EventString
        Set(ByVal value As EventString)
            _PressedChanged = value
        End Set
    End Property

#End Region

End Class
