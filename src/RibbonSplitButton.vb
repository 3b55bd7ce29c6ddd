' A split button: a RibbonDropDownItem with a title and a Click script, so it carries the click
' script along with the inherited drop-down scripts and Left-pane items. RibbonColorPicker derives
' from it.
Imports System.ComponentModel
Imports System.Windows.Forms.Design
Imports System.Drawing.Design
<HelpID("1107")> _
<CodeCategory("RibbonSplitButton")> _
Friend Class RibbonSplitButton
    Inherits RibbonDropDownItem
#Region "属性"
    <Category("属性"), DisplayName("标题"), PropertyOrder(1.1)> _
    Public Property Text As String

#End Region

#Region "事件"
    ''' <summary>
    ''' The script is stored in _Click.
    ''' </summary>
    <Category("事件"), IsEventProperty(True), Description("单击按钮后执行。"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), PropertyOrder(0.1)> _
    Public Property Click As EventString
        Get
            Return _Click
        End Get
        Set(ByVal value As EventString)
            _Click = value
        End Set

    End Property
#End Region

#Region "Private"
    Private mText As String
    ''' <summary>
    ''' Backing store for Click. Order 0.1 keeps Click ahead of the inherited DropDown (3) and
    ''' DropDownClosed (4).
    ''' </summary>
    Private _Click As EventString
#End Region
End Class
