' Describes the design-time settings of a ribbon date picker: a caption label, the width of its
' input area, and code for five events. The events cover cancelled and committed edits, value
' changes and focus changes. The class inherits RibbonItem directly, so it repeats RibbonTextBox's
' label, width and event setters instead of inheriting them, with ValueChanged in place of
' TextChanged. Each setter copies its value into a field.
Imports System.ComponentModel

<CodeCategory("RibbonDatePicker"), HelpID("2035")> Friend Class RibbonDatePicker
    Inherits RibbonItem
    Private sLabel As String, iTextAreaWidth As Integer
    Private sChangeCanceled As EventString, sChangeCommitted As EventString, sValueChanged As EventString, sGotFocus As EventString, sLostFocus As EventString
    ''' <summary>
    ''' The value 日期: is only what the grid treats as the default. sLabel stays Nothing until the
    ''' setter runs.
    ''' </summary>
    <PropertyOrder(1.1), DefaultValue("日期:"), Category("属性"), DisplayName("标题")> Public WriteOnly Property Label() As String
        Set(ByVal value As String)
            sLabel = value
        End Set
    End Property

    ''' <summary>
    ''' iTextAreaWidth starts at 0, and any value, including a negative one, is stored as given.
    ''' </summary>
    <DisplayName("宽度"), PropertyOrder(1.3), Category("属性")> Public WriteOnly Property TextAreaWidth() As Integer
        Set(ByVal value As Integer)
            iTextAreaWidth = value
        End Set
    End Property

    ''' <summary>
    ''' The five event setters all follow one pattern: each stores its value in its own field. Their
    ''' PropertyOrder values run from 0.1 to 0.5 within the 事件 category.
    ''' </summary>
    <PropertyOrder(0.1), IsEventProperty(True), Description("取消修改后执行。"), Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), Category("事件")> Public WriteOnly Property ChangeCanceled() As EventString
        Set(ByVal value As EventString)
            Me.sChangeCanceled = value
        End Set
    End Property

    <PropertyOrder(0.2), IsEventProperty(True), Description("提交修改后执行。"), Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), Category("事件")> Public WriteOnly Property ChangeCommitted() As EventString
        Set(ByVal value As EventString)
            Me.sChangeCommitted = value
        End Set
    End Property

    <PropertyOrder(0.3), IsEventProperty(True), Description("值改变后执行。"), Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), Category("事件")> Public WriteOnly Property ValueChanged() As EventString
        Set(ByVal value As EventString)
            Me.sValueChanged = value
        End Set
    End Property

    <PropertyOrder(0.4), IsEventProperty(True), Description("获得输入焦点后执行。"), Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), Category("事件")> Public WriteOnly Property GotFocus() As EventString
        Set(ByVal value As EventString)
            Me.sGotFocus = value
        End Set
    End Property

    <PropertyOrder(0.5), IsEventProperty(True), Description("失去输入焦点后执行。"), Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), Category("事件")> Public WriteOnly Property LostFocus() As EventString
        Set(ByVal value As EventString)
            Me.sLostFocus = value
        End Set
    End Property


    ''' <summary>
    ''' Hidden from the property grid. Assigned values are discarded, and the getter always returns
    ''' Nothing.
    ''' </summary>
    <Browsable(False)> Public Property LargeImage() As String
        Set(ByVal value As String)

        End Set
        Get
            Return Nothing
        End Get
    End Property
End Class
