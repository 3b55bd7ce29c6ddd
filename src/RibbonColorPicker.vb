' A color picker built on RibbonSplitButton. It keeps the split button's title, Click script and
' drop-down scripts. It adds a Color value and a SelectedColorChanged script, and hides the
' inherited Items list.
Imports System.ComponentModel
Imports System.Windows.Forms.Design
Imports System.Drawing.Design
<HelpID("1122")> _
<CodeCategory("RibbonColorPicker")> _
Friend Class RibbonColorPicker
    Inherits RibbonSplitButton
#Region "属性"

    ''' <summary>
    ''' The DefaultValue string is converted to a Color by Color's type converter.
    ''' PropertyOrder(1.2) places Color right after the inherited Text (1.1).
    ''' </summary>
    <Category("属性"), DisplayName("颜色"), DefaultValue(GetType(System.Drawing.Color), "-65536"), PropertyOrder(1.2)> _
    Public Property Color As System.Drawing.Color

#End Region

#Region "事件"

    <IsEventProperty(True), Description("选择不同颜色后执行。"), Category("事件"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), PropertyOrder(0.1)> _
    Public Property SelectedColorChanged As EventString

#End Region

#Region "隐藏属性"
    ''' <summary>
    ''' Redeclared only to add Browsable(False); it still returns the Left pane and still ignores
    ''' assignments.
    ''' </summary>
    <Browsable(False)> _
    Public Property Items As Hashtable
        Get
            Return Children(RibbonPaneEnum.Left)
        End Get
        Set(ByVal value As Hashtable)
        End Set
    End Property

#End Region

#Region "Private"
    Private mColor As System.Drawing.Color
    Private mSelectedColorChanged As EventString
#End Region

End Class
