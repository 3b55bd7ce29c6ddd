' Extends the text box settings it inherits (label, text, width, maximum length and edit events)
' with drop-down list settings. These are a cap on visible items, the list items and three list
' events. Each write-only setter stores its value in a field as given.
Imports System.ComponentModel

<HelpID("1114"), CodeCategory("RibbonComboBox")> Friend Class RibbonComboBox
    Inherits RibbonTextBox
    Private sDropDown As EventString, sDropDownClosed As EventString, sSelectedIndexChanged As EventString
    Private iDropDownItems As Integer
    ''' <summary>
    ''' DefaultValue(12) only informs the property grid. iDropDownItems stays 0 until the setter is
    ''' called, and a zero or negative value is stored unchanged.
    ''' </summary>
    <PropertyOrder(6.0R), DefaultValue(12), DisplayName("最大下拉项目数"), Category("属性")> Public WriteOnly Property MaxDropDownItems() As Integer
        Set(ByVal value As Integer)
            iDropDownItems = value
        End Set
    End Property

    ''' <summary>
    ''' The setter ignores its argument, so this class does not keep the items assigned here.
    ''' </summary>
    <PropertyOrder(100.0R), DisplayName("列表项目"), Category("属性"), Editor(GetType(RibbonItemCollectionEditor), GetType(System.Drawing.Design.UITypeEditor))> Public WriteOnly Property Items() As Hashtable
        Set(ByVal value As Hashtable)

        End Set
    End Property

    <PropertyOrder(10.0R), Description("显示下拉列表后执行。"), IsEventProperty(True), Category("事件"), Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor))> Public WriteOnly Property DropDown() As EventString
        Set(ByVal value As EventString)
            sDropDown = value
        End Set
    End Property

    <PropertyOrder(11.0R), Description("关闭下拉列表后执行。"), IsEventProperty(True), Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), Category("事件")> Public WriteOnly Property DropDownClosed() As EventString
        Set(ByVal value As EventString)
            sDropDownClosed = value
        End Set
    End Property

    ''' <summary>
    ''' Uses PropertyOrder 11.0, the same value as DropDownClosed.
    ''' </summary>
    <PropertyOrder(11.0R), Description("选择不同项目后执行。"), IsEventProperty(True), Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), Category("事件")> Public WriteOnly Property SelectedIndexChanged() As EventString
        Set(ByVal value As EventString)
            sSelectedIndexChanged = value
        End Set
    End Property
End Class
