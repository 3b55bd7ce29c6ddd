' Adds font drop-down settings to the text box settings it inherits: a cap on visible items, menu
' items and three list events. It also replaces the inherited MaxLength with a hidden read-only
' property. The event setters store their values in fields unchanged.
Imports System.ComponentModel

<HelpID("1124"), CodeCategory("RibbonFontComboBox")> Friend Class RibbonFontComboBox
    Inherits RibbonTextBox
    Private iDropDownItems As Integer
    Private sDropDown As EventString, sDropDownClosed As EventString, sSelectedIndexChanged As EventString
    ''' <summary>
    ''' DefaultValue(8) differs from the 12 used by RibbonComboBox. It only guides the grid, and the
    ''' field stays 0 until the setter runs.
    ''' </summary>
    <Category("属性"), DefaultValue(8), DisplayName("最大下拉项目数"), PropertyOrder(6.0R)> Public WriteOnly Property MaxDropDownItems() As Integer
        Set(ByVal value As Integer)
            iDropDownItems = value
        End Set
    End Property

    ''' <summary>
    ''' The setter discards its argument, so this class stores no menu items.
    ''' </summary>
    <PropertyOrder(100.0R), Editor(GetType(RibbonItemCollectionEditor), GetType(System.Drawing.Design.UITypeEditor)), DisplayName("菜单项目"), Category("属性")> Public WriteOnly Property MenuItems() As Hashtable
        Set(ByVal value As Hashtable)

        End Set
    End Property

    <IsEventProperty(True), Category("事件"), Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), Description("显示下拉列表后执行。"), PropertyOrder(10.0R)> Public WriteOnly Property DropDown() As EventString
        Set(ByVal value As EventString)
            sDropDown = value
        End Set
    End Property

    <PropertyOrder(11.0R), IsEventProperty(True), Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), Description("关闭下拉列表后执行。"), Category("事件")> Public WriteOnly Property DropDownClosed() As EventString
        Set(ByVal value As EventString)
            sDropDownClosed = value
        End Set
    End Property

    <PropertyOrder(11.0R), IsEventProperty(True), Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), Description("选择不同项目后执行。"), Category("事件")> Public WriteOnly Property SelectedIndexChanged() As EventString
        Set(ByVal value As EventString)
            sSelectedIndexChanged = value
        End Set
    End Property

    ''' <summary>
    ''' Shadows RibbonTextBox.MaxLength, so a RibbonFontComboBox reference cannot set the length.
    ''' Browsable(False) keeps it out of the grid, and the empty getter returns Integer's default of
    ''' 0.
    ''' </summary>
    <Browsable(False)> Public Shadows ReadOnly Property MaxLength() As Integer
        Get

        End Get
    End Property

End Class
