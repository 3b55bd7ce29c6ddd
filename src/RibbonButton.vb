' Holds the design-time settings of a ribbon button: its caption, its shortcut keys and the code
' to run on click or double-click. Each write-only property copies its value into a private field
' without checks. The attributes tell the property grid how to group, label and edit each entry.
Imports System.ComponentModel

<HelpID("1102"), CodeCategory("RibbonButton")> Friend Class RibbonButton
    Inherits RibbonItem
    Private sText As String, sShortcutKeys As Keys
    ''' <summary>
    ''' These fields hold the code for the two events. DoubleClick is marked Browsable(False), so
    ''' the property grid offers only Click.
    ''' </summary>
    Private sClick As EventString, sDoubleClick As EventString

    <Category("属性"), DisplayName("标题"), PropertyOrder(1.1)> Public WriteOnly Property Text() As String
        Set(ByVal value As String)
            sText = value
        End Set
    End Property

    <Description("单击按钮后执行。"), Category("事件"), PropertyOrder(0.1), IsEventProperty(True), Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor))> Public WriteOnly Property Click() As EventString
        Set(ByVal value As EventString)
            Me.sClick = value
        End Set
    End Property

    ''' <summary>
    ''' The value can be a combination of flags, such as Control Or S. ShortcutKeysEditor edits that
    ''' combination, and Keys.None is the declared default.
    ''' </summary>
    <Category("属性"), PropertyOrder(1.3), DefaultValue(Keys.None), DisplayName("快捷键"), Editor(GetType(System.Windows.Forms.Design.ShortcutKeysEditor), GetType(System.Drawing.Design.UITypeEditor))> Public WriteOnly Property ShortcutKeys() As Keys
        Set(ByVal value As Keys)
            sShortcutKeys = value
        End Set
    End Property

    <Browsable(False), Description("双击按钮后执行。"), Category("事件"), PropertyOrder(0.2), IsEventProperty(True), Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor))> Public WriteOnly Property DoubleClick() As EventString
        Set(ByVal value As EventString)
            Me.sDoubleClick = value
        End Set
    End Property
End Class

Partial Friend Class RibbonCheckBox
End Class
