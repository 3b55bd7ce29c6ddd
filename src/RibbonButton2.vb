' A ribbon button at design time. On top of ToolbarButton it adds a title, a shortcut key
' combination edited with the standard ShortcutKeysEditor, and Click and DoubleClick scripts.
' RibbonCheckBox derives from it.
Imports System.ComponentModel
Imports System.Windows.Forms.Design
Imports System.Drawing.Design
<HelpID("1102")> _
<CodeCategory("RibbonButton")> _
Friend Class RibbonButton2
    Inherits ToolbarButton
#Region "属性"

    <Category("属性"), DisplayName("标题"), PropertyOrder(1.1)> _
    Public Property Text As String

    ''' <summary>
    ''' Keys.None is the enum's zero value, which is also what the auto-property holds before any
    ''' assignment, so a new button shows as default.
    ''' </summary>
    <Category("属性"), DisplayName("快捷键"), PropertyOrder(1.3), Editor(GetType(System.Windows.Forms.Design.ShortcutKeysEditor), GetType(UITypeEditor)), DefaultValue(Keys.None)> _
    Public Property ShortcutKeys As Keys

#End Region

#Region "事件"

    <Category("事件"), IsEventProperty(True), Description("单击按钮后执行。"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), PropertyOrder(0.1)> _
    Public Property Click As EventString


    ''' <summary>
    ''' Hidden from the grid by Browsable(False), yet still stored in _DoubleClick.
    ''' </summary>
    <Browsable(False), Category("事件"), IsEventProperty(True), Description("双击按钮后执行。"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), PropertyOrder(0.2)> _
    Public Property DoubleClick As EventString
        Get
            Return _DoubleClick
        End Get
        Set(ByVal value As EventString)
            _DoubleClick = value
        End Set
    End Property

#End Region

#Region "Private"
    Private mText As String
    Private mShortcutKeys As Keys
    Private mClick As EventString
    Private _DoubleClick As EventString


#End Region
End Class
