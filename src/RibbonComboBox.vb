' A combo box on a ribbon. It reuses every RibbonTextBox property and script and adds three
' things: a limit on visible drop-down entries, a list of entries held in the Left pane of
' Children, and DropDown, DropDownClosed and SelectedIndexChanged scripts. The list entries are
' edited through RibbonItemCollectionEditor, like the other child collections.
Imports System.ComponentModel
Imports System.Windows.Forms.Design
Imports System.Drawing.Design
<HelpID("1114")> _
<CodeCategory("RibbonComboBox")> _
Friend Class RibbonComboBox
    Inherits RibbonTextBox
#Region "属性"
    ''' <summary>
    ''' PropertyOrder(6) places this after the inherited text box properties, which run from 1.1 to
    ''' 1.4.
    ''' </summary>
    <Category("属性"), DisplayName("最大下拉项目数"), PropertyOrder(6), DefaultValue(12)> _
    Public Property MaxDropDownItems As Integer

    ''' <summary>
    ''' Reads Children(RibbonPaneEnum.Left) each time; an assigned Hashtable is dropped.
    ''' </summary>
    <Category("属性"), DisplayName("列表项目"), PropertyOrder(100), Editor(GetType(RibbonItemCollectionEditor), GetType(UITypeEditor))> _
    Public Property Items As Hashtable
        Get
            Return Children(RibbonPaneEnum.Left)
        End Get
        Set(ByVal value As Hashtable)
        End Set
    End Property
#End Region

#Region "事件"
    <Category("事件"), IsEventProperty(True), PropertyOrder(10), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("显示下拉列表后执行。")> _
    Public Property DropDown As EventString

    <Category("事件"), IsEventProperty(True), PropertyOrder(11), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("关闭下拉列表后执行。")> _
    Public Property DropDownClosed As EventString


    <Category("事件"), IsEventProperty(True), PropertyOrder(11), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("选择不同项目后执行。")> _
    Public Property SelectedIndexChanged As EventString
        Get
            Return _SelectedIndexChanged
        End Get
        Set(ByVal value As EventString)
            _SelectedIndexChanged = value
        End Set
    End Property

#End Region

#Region "Private"
    Private mDropDown As EventString
    Private mDropDownClosed As EventString
    ''' <summary>
    ''' SelectedIndexChanged stores its script here through explicit accessors, since an
    ''' auto-property of that name would generate a field called _SelectedIndexChanged.
    ''' </summary>
    Private _SelectedIndexChanged As EventString
    Private mMaxDropDownItems As Integer


#End Region
End Class
