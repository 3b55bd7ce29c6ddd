' Holds a split button's caption and click code, each copied unchecked into a field. It inherits
' RibbonDropDownItem and is the base of RibbonColorPicker, which adds its colour settings.
Imports System.ComponentModel

<HelpID("1107"), CodeCategory("RibbonSplitButton")> Friend Class RibbonSplitButton
    Inherits RibbonDropDownItem
    Private sText As String
    Private sClick As EventString

    <Category("属性"), DisplayName("标题"), PropertyOrder(1.1)> Public WriteOnly Property Text() As String
        Set(ByVal value As String)
            sText = value
        End Set
    End Property

    <PropertyOrder(0.1), IsEventProperty(True), Description("单击按钮后执行。"), Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), Category("事件")> Public WriteOnly Property Click() As EventString
        Set(ByVal value As EventString)
            sClick = Value
        End Set
    End Property
End Class
