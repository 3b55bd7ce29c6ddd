' Describes the design-time settings of a ribbon group: its caption, an icon for the collapsed
' state, a tooltip, enabled and visible flags, and its child items. It also records whether a
' dialog launcher button shows, plus code for the launcher click and for mouse enter and leave.
' Unlike the item classes here, it inherits RibbonBase. Each write-only setter copies its value
' into a private field, with nothing checked or converted.
Imports System.ComponentModel

<CodeCategory("RibbonGroup"), HelpID("1089")> Friend Class RibbonGroup
    Inherits RibbonBase
    ''' <summary>
    ''' The Boolean fields start False even though Enabled and Visible declare DefaultValue(True).
    ''' They become True only when their setters run.
    ''' </summary>
    Private sText As String, sImage As String, sToolTip As String, bEnabled As Boolean, bVisible As Boolean, bShowDialog As Boolean
    Private sDialogClicked As EventString, sMouseEnter As EventString, sMouseLeave As EventString

    <Category("属性"), PropertyOrder(1.1), DisplayName("标题")> Public WriteOnly Property Text() As String
        Set(ByVal value As String)
            sText = value
        End Set
    End Property

    ''' <summary>
    ''' The description asks for a 16 by 16 icon, or an image of that size, shown while the group is
    ''' collapsed. The setter does not check the size.
    ''' </summary>
    <DisplayName("图标"), PropertyOrder(3.0R), Category("属性"), Editor(GetType(ImageSelector), GetType(System.Drawing.Design.UITypeEditor)), Description("一个16*16尺寸的图标，或者对应大小的图片，该图标在分组处于收缩状态时显示。")> Public WriteOnly Property Image() As String
        Set(ByVal value As String)
            sImage = value
        End Set
    End Property

    <DisplayName("提示"), PropertyOrder(4.0R), Category("属性")> Public WriteOnly Property ToolTip() As String
        Set(ByVal value As String)
            sToolTip = value
        End Set
    End Property

    <PropertyOrder(5.0R), DisplayName("可用"), DefaultValue(True), Category("属性")> Public WriteOnly Property Enabled() As Boolean
        Set(ByVal value As Boolean)
            bEnabled = value
        End Set
    End Property

    <DisplayName("可见"), Category("属性"), DefaultValue(True), PropertyOrder(6.0R)> Public WriteOnly Property Visible() As Boolean
        Set(ByVal value As Boolean)
            bVisible = value
        End Set
    End Property

    ''' <summary>
    ''' The setter ignores the assigned items, so this class keeps no item list of its own.
    ''' </summary>
    <DisplayName("项目"), Category("属性"), Editor(GetType(RibbonItemCollectionEditor), GetType(System.Drawing.Design.UITypeEditor)), PropertyOrder(7.0R)> Public WriteOnly Property Items() As Hashtable
        Set(ByVal value As Hashtable)

        End Set
    End Property

    ''' <summary>
    ''' HasLauncherButton is stored in bShowDialog, and DialogLauncherClick in sDialogClicked, so
    ''' search for those field names when tracing these settings.
    ''' </summary>
    <DisplayName("显示对话按钮"), PropertyOrder(9.0R), Category("属性")> Public WriteOnly Property HasLauncherButton() As Boolean
        Set(ByVal value As Boolean)
            bShowDialog = value
        End Set
    End Property

    <Category("事件"), Description("单击对话按钮后执行"), IsEventProperty(True), Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), PropertyOrder(0.1)> Public WriteOnly Property DialogLauncherClick() As EventString
        Set(ByVal value As EventString)
            Me.sDialogClicked = value
        End Set
    End Property

    <PropertyOrder(4.0R), Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), Description("鼠标进入的时候执行。"), IsEventProperty(True), Category("事件")> Public WriteOnly Property MouseEnter() As EventString
        Set(ByVal value As EventString)
            sMouseEnter = value
        End Set
    End Property

    <Description("鼠标离开的时候执行。"), PropertyOrder(5.0R), Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True), Category("事件")> Public WriteOnly Property MouseLeave() As EventString
        Set(ByVal value As EventString)
            sMouseLeave = value
        End Set
    End Property

End Class
