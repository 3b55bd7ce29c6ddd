' A labelled text box on a ribbon, described at design time on ToolbarButton. Its properties,
' ordered 1.1 to 1.4, are the caption, the text content, the width of the entry area and the
' maximum input length. Its scripts, ordered 0.1 to 0.5, cover a cancelled change, a committed
' change, a text change, and gaining and losing focus. RibbonComboBox derives from it and adds a
' drop-down list.
Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.Windows.Forms.Design
<HelpID("1112")> _
<CodeCategory("RibbonTextBox")> _
Friend Class RibbonTextBox
    Inherits ToolbarButton

#Region "属性"

    ''' <summary>
    ''' The caption's default is a title prompt ending in a colon. Text, next, is the box's content
    ''' and is kept separate from this caption.
    ''' </summary>
    <Category("属性"), DisplayName("标题"), PropertyOrder(1.1), DefaultValue("标题:")> _
    Public Property Label As String

    <Category("属性"), DisplayName("内容"), PropertyOrder(1.2)> _
    Public Property Text As String

    <Category("属性"), DisplayName("宽度"), PropertyOrder(1.3)> _
    Public Property TextAreaWidth As Int32

    ''' <summary>
    ''' Per its description, this caps how many characters may be entered; the attribute and the
    ''' Integer default are both 0.
    ''' </summary>
    <Category("属性"), DisplayName("最大长度"), PropertyOrder(1.4), Description("允许输入内容的最大长度"), DefaultValue(0)> _
    Public Property MaxLength As Integer

#End Region

#Region "事件"

    <Category("事件"), IsEventProperty(True), PropertyOrder(0.1), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("取消修改后执行。")> _
    Public Property ChangeCanceled As EventString

    <Category("事件"), IsEventProperty(True), PropertyOrder(0.2), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("提交修改后执行。")> _
    Public Property ChangeCommitted As EventString



    ''' <summary>
    ''' Runs on every content change, while ChangeCommitted and ChangeCanceled, per their
    ''' descriptions, run only when an edit is submitted or abandoned.
    ''' </summary>
    <Category("事件"), IsEventProperty(True), PropertyOrder(0.3), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("内容改变后执行。")> _
    Public Property TextChanged As EventString


    <Category("事件"), IsEventProperty(True), PropertyOrder(0.4), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("获得输入焦点后执行。")> _
    Public Property GotFocus As EventString


    <Category("事件"), IsEventProperty(True), PropertyOrder(0.5), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("失去输入焦点后执行。")> _
    Public Property LostFocus As EventString

#End Region
    ''' <summary>
    ''' Write-only and hidden, so LargeImage can neither be seen nor read through a text box.
    ''' </summary>
    <Browsable(False)> _
    Public WriteOnly Property LargeImage As String
        Set(ByVal value As String)
        End Set
    End Property
#Region "Private"
    Private mLabel As String
    Private mText As String
    Private mTextAreaWidth As Integer
    Private mMaxLength As Integer
    Private mChangeCanceled As EventString
    Private mChangeCommitted As EventString
    Private mTextChanged As EventString
    Private mGotFocus As EventString
    Private mLostFocus As EventString
#End Region
End Class
