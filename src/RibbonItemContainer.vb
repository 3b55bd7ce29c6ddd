' Describes a container of ribbon items: a tooltip, enabled and visible flags, its child items,
' and code for mouse enter and leave. It carries RibbonGroup's settings without the caption, icon
' and dialog launcher, and like RibbonGroup it inherits RibbonBase. Unlike the other classes here,
' it declares no HelpID or CodeCategory.
Imports System.ComponentModel

Friend Class RibbonItemContainer
    Inherits RibbonBase
    ''' <summary>
    ''' bEnabled and bVisible start False. DefaultValue(True) only informs the grid and does not
    ''' assign them.
    ''' </summary>
    Private sToolTip As String, bEnabled As Boolean, bVisible As Boolean
    Private sMouseEnter As EventString, sMouseLeave As EventString

    <DisplayName("提示"), PropertyOrder(2.0R), Category("属性")> Public WriteOnly Property ToolTip() As String
        Set(ByVal value As String)
            sToolTip = value
        End Set
    End Property

    <DefaultValue(True), DisplayName("可用"), PropertyOrder(3.0R), Category("属性")> Public WriteOnly Property Enabled() As Boolean
        Set(ByVal value As Boolean)
            bEnabled = value
        End Set
    End Property

    <DefaultValue(True), DisplayName("可见"), PropertyOrder(4.0R), Category("属性")> Public WriteOnly Property Visible() As Boolean
        Set(ByVal value As Boolean)
            bVisible = value
        End Set
    End Property

    ''' <summary>
    ''' The empty setter discards the assigned items.
    ''' </summary>
    <DisplayName("项目"), PropertyOrder(5.0R), Category("属性"), Editor(GetType(RibbonItemCollectionEditor), GetType(System.Drawing.Design.UITypeEditor))> Public WriteOnly Property Items() As Hashtable
        Set(ByVal value As Hashtable)

        End Set
    End Property

    <PropertyOrder(1.0R), IsEventProperty(True), Description("鼠标进入的时候执行。"), Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), Category("事件")> Public WriteOnly Property MouseEnter() As EventString
        Set(ByVal value As EventString)
            sMouseEnter = value
        End Set
    End Property

    <PropertyOrder(2.0R), IsEventProperty(True), Description("鼠标离开的时候执行。"), Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), Category("事件")> Public WriteOnly Property MouseLeave() As EventString
        Set(ByVal value As EventString)
            sMouseLeave = value
        End Set
    End Property

End Class
