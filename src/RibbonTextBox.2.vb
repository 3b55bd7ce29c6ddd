' Describes the design-time settings of a ribbon text box: a caption label, initial text, input
' width, maximum length, and code for five events. The events are edit cancelled, edit committed,
' text changed, and focus gained and lost. RibbonComboBox and RibbonFontComboBox inherit this
' class, so its setters serve them too, though RibbonFontComboBox shadows MaxLength. Each
' write-only setter copies its value into a field without checks.
Imports System.ComponentModel

<HelpID("1112"), CodeCategory("RibbonTextBox")> Friend Class RibbonTextBox
    Inherits RibbonItem
    ''' <summary>
    ''' Fields begin as Nothing or 0. The DefaultValue attributes on Label and MaxLength do not
    ''' assign them.
    ''' </summary>
    Private sLabel As String, sText As String, iTextAreaWidth As Integer, iMaxLength As Integer
    Private sChangeCanceled As EventString, sChangeCommitted As EventString, sTextChanged As EventString, sGotFocus As EventString, sLostFocus As EventString

    ''' <summary>
    ''' Label is the caption (标题, default 标題:), while Text below is the content (内容).
    ''' </summary>
    <PropertyOrder(1.1), DefaultValue("标题:"), DisplayName("标题"), Category("属性")> Public WriteOnly Property Label() As String
        Set(ByVal value As String)
            sLabel = value
        End Set
    End Property

    <DisplayName("内容"), Category("属性"), PropertyOrder(1.2)> Public WriteOnly Property Text() As String
        Set(ByVal value As String)
            sText = value
        End Set
    End Property

    <DisplayName("宽度"), Category("属性"), PropertyOrder(1.3)> Public WriteOnly Property TextAreaWidth() As Integer
        Set(ByVal value As Integer)
            iTextAreaWidth = value
        End Set
    End Property

    ''' <summary>
    ''' Described as the longest allowed input. 0 is the declared default, and the setter does not
    ''' reject negative values.
    ''' </summary>
    <Description("允许输入内容的最大长度"), DefaultValue(0), PropertyOrder(1.4), DisplayName("最大长度"), Category("属性")> Public WriteOnly Property MaxLength() As Integer
        Set(ByVal value As Integer)
            iMaxLength = value
        End Set
    End Property

    <Description("取消修改后执行。"), PropertyOrder(0.1), IsEventProperty(True), Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), Category("事件")> Public WriteOnly Property ChangeCanceled() As EventString
        Set(ByVal value As EventString)
            Me.sChangeCanceled = value
        End Set
    End Property

    <Description("提交修改后执行。"), PropertyOrder(0.2), IsEventProperty(True), Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), Category("事件")> Public WriteOnly Property ChangeCommitted() As EventString
        Set(ByVal value As EventString)
            Me.sChangeCommitted = value
        End Set
    End Property

    <Description("内容改变后执行。"), PropertyOrder(0.3), IsEventProperty(True), Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), Category("事件")> Public WriteOnly Property TextChanged() As EventString
        Set(ByVal value As EventString)
            Me.sTextChanged = value
        End Set
    End Property

    <Description("获得输入焦点后执行。"), PropertyOrder(0.4), IsEventProperty(True), Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), Category("事件")> Public WriteOnly Property GotFocus() As EventString
        Set(ByVal value As EventString)
            Me.sGotFocus = value
        End Set
    End Property

    <Description("失去输入焦点后执行。"), PropertyOrder(0.5), IsEventProperty(True), Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), Category("事件")> Public WriteOnly Property LostFocus() As EventString
        Set(ByVal value As EventString)
            Me.sLostFocus = value
        End Set
    End Property

    ''' <summary>
    ''' Hidden from the grid. Assignments are discarded, and reading the property gives Nothing.
    ''' </summary>
    <Browsable(False)> Public Property LargeImage() As String
        Set(ByVal value As String)

        End Set
        Get
            Return Nothing
        End Get
    End Property
End Class
