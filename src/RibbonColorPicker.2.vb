' Adds a colour and a colour-changed event to the split button it inherits, which already supplies
' Text and Click. Each setter stores its value without checks.
Imports System.ComponentModel

<HelpID("1122"), CodeCategory("RibbonColorPicker")> Friend Class RibbonColorPicker
    Inherits RibbonSplitButton
    ''' <summary>
    ''' Color is a structure, so cColor holds Color.Empty until the setter runs.
    ''' </summary>
    Private cColor As System.Drawing.Color
    Private sSelectedColorChanged As EventString
    <Category("属性"), DisplayName("颜色"), DefaultValue(-65536), PropertyOrder(1.2)> Public WriteOnly Property Color() As System.Drawing.Color
        Set(ByVal value As System.Drawing.Color)
            cColor = value
        End Set
    End Property

    <PropertyOrder(0.1), IsEventProperty(True), Description("选择不同颜色后执行。"), Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), Category("事件")> Public WriteOnly Property SelectedColorChanged() As EventString
        Set(ByVal value As EventString)
            sSelectedColorChanged = Value
        End Set
    End Property

    ''' <summary>
    ''' Hidden from the property grid. Anything assigned is discarded, and reading the property
    ''' always returns Nothing.
    ''' </summary>
    <Browsable(False)> Public Property Items() As Hashtable
        Set(ByVal value As Hashtable)

        End Set
        Get
            Return Nothing
        End Get
    End Property
End Class
