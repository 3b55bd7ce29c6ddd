' A ribbon check box: a RibbonButton2 with a Checked flag and a CheckedChanged script, and with
' LargeImage hidden from the grid.
Imports System.ComponentModel
Imports System.Windows.Forms.Design
Imports System.Drawing.Design
<HelpID("1118")> _
<CodeCategory("RibbonCheckBox")> _
Friend Class RibbonCheckBox
    Inherits RibbonButton2
#Region "属性"
    ''' <summary>
    ''' Order 1.2 places Checked between the inherited Text (1.1) and ShortcutKeys (1.3).
    ''' </summary>
    <Category("属性"), DisplayName("选中"), DefaultValue(False), PropertyOrder(1.2)> _
    Public Property Checked As Boolean

#End Region

#Region "事件"
    ''' <summary>
    ''' Order 1.1 puts this script after the inherited Click (0.1) and DoubleClick (0.2).
    ''' </summary>
    <Category("事件"), IsEventProperty(True), Description("选中状态改变后执行。"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), PropertyOrder(1.1)> _
    Public Property CheckedChanged As EventString

#End Region

#Region "隐藏属性"

    ''' <summary>
    ''' There is no getter and the setter discards what it receives, so LargeImage cannot be read
    ''' through this type.
    ''' </summary>
    <Browsable(False)> _
    Public WriteOnly Property LargeImage As String
        Set(ByVal value As String)
        End Set
    End Property
#End Region

#Region "Private"
    Private mChecked As Boolean
    Private mCheckedChanged As EventString
#End Region
End Class
