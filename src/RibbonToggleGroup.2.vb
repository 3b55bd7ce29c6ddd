' Designer description of a ribbon toggle group container. It has a write-only flag for letting a
' clicked button pop up, and one event slot for changes of the pressed button.
Option Compare Text
<HelpIDAttribute("1128"),
 CodeCategory("RibbonToggleGroup")>
Friend Class RibbonToggleGroup
    Inherits RibbonItemContainer

#Region "属性定义"
    ''' <summary>
    ''' Starts False, which matches its DefaultValue(False).
    ''' </summary>
    Private _AllowAllButtonsUp As Boolean
    ''' <summary>
    ''' 是否允许全部弹起。
    ''' </summary>
    <System.ComponentModel.Description("是否允许通过单击分组栏某一按钮，使其弹起。"),
     System.ComponentModel.DisplayName("可单击弹起"),
     System.ComponentModel.Category("属性"), System.ComponentModel.DefaultValue(False)> _
    <PropertyOrder(1.2)> _
    Public WriteOnly Property AllowAllButtonsUp() As Boolean
        Set(ByVal value As Boolean)
            _AllowAllButtonsUp = value
        End Set
    End Property
#End Region

#Region "事件定义"
    ''' <summary>
    ''' Event code edited in CodeEditor, ordered at 0.01 within the 事件 category.
    ''' </summary>
    Private _PressedButtonChanged As EventString
    ''' <summary>
    ''' 状态按钮的状态发生改变后执行。
    ''' </summary>
    <System.ComponentModel.Description("某一个状态按钮的状态改变后执行。")> _
    <System.ComponentModel.Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    <IsEventProperty(), PropertyOrder(0.01), System.ComponentModel.Category("事件")> _
    Public WriteOnly Property PressedButtonChanged() As EventString
        Set(ByVal value As EventString)
            _PressedButtonChanged = value
        End Set
    End Property

#End Region

End Class
