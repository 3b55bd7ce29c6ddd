' A date picker on a ribbon, modelled at design time on ToolbarButton. It has a caption, the width
' of its entry area, and five scripts: change cancelled, change committed, value changed, focus
' gained and focus lost. Its layout matches RibbonTextBox, with three differences: the caption's
' default is a date prompt, there is no content or length limit, and ValueChanged takes the place
' of TextChanged.
Imports System.ComponentModel
Imports System.Windows.Forms.Design
Imports System.Drawing.Design
<HelpID("2035")> _
<CodeCategory("RibbonDatePicker")> _
Friend Class RibbonDatePicker
    Inherits ToolbarButton
#Region "属性"
    <Category("属性"), DisplayName("标题"), PropertyOrder(1.1), DefaultValue("日期:")> _
    Public Property Label As String


    <Category("属性"), DisplayName("宽度"), PropertyOrder(1.3)> _
    Public Property TextAreaWidth As Int32

#End Region


#Region "事件"

    ''' <summary>
    ''' Orders 0.1 to 0.5 list the scripts as cancel, commit, value change, focus in and focus out.
    ''' </summary>
    <Category("事件"), IsEventProperty(True), PropertyOrder(0.1), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("取消修改后执行。")> _
    Public Property ChangeCanceled As EventString


    <Category("事件"), IsEventProperty(True), PropertyOrder(0.2), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("提交修改后执行。")> _
    Public Property ChangeCommitted As EventString



    <Category("事件"), IsEventProperty(True), PropertyOrder(0.3), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("值改变后执行。")> _
    Public Property ValueChanged As EventString


    <Category("事件"), IsEventProperty(True), PropertyOrder(0.4), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("获得输入焦点后执行。")> _
    Public Property GotFocus As EventString


    <Category("事件"), IsEventProperty(True), PropertyOrder(0.5), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("失去输入焦点后执行。")> _
    Public Property LostFocus As EventString

#End Region
    ''' <summary>
    ''' Hides LargeImage from the grid; the write-only setter discards its value.
    ''' </summary>
    <Browsable(False)> _
    Public WriteOnly Property LargeImage As String
        Set(ByVal value As String)
        End Set
    End Property
#Region "Private"
    Private mLabel As String
    Private mTextAreaWidth As Integer
    Private mChangeCanceled As EventString
    Private mChangeCommitted As EventString
    Private mValueChanged As EventString
    Private mGotFocus As EventString
    Private mLostFocus As EventString
#End Region
End Class
