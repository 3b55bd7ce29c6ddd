' Shared base for ribbon controls that open a list or menu. It adds to ToolbarButton a child
' collection from the Left pane plus DropDown and DropDownClosed scripts. RibbonSplitButton and
' RibbonApplicationButton derive from it, and RibbonColorPicker does so through RibbonSplitButton.
Imports System.ComponentModel
Imports System.Windows.Forms.Design
Imports System.Drawing.Design
Friend Class RibbonDropDownItem
    Inherits ToolbarButton
#Region "属性"

    ''' <summary>
    ''' Each read goes to Children(RibbonPaneEnum.Left) and an assigned Hashtable is dropped. A
    ''' derived type that wants the list hidden must redeclare the property, as RibbonColorPicker
    ''' does.
    ''' </summary>
    <Category("属性"), DisplayName("项目"), PropertyOrder(100), Editor(GetType(RibbonItemCollectionEditor), GetType(UITypeEditor))> _
    Public Property Items As Hashtable
        Get
            Return Children(RibbonPaneEnum.Left)
        End Get
        Set(ByVal value As Hashtable)
        End Set
    End Property
#End Region

#Region "事件"
    ''' <summary>
    ''' Orders 3 and 4 keep DropDown ahead of DropDownClosed. DropDownClosed
    ''' keeps its script in _DropDownClosed.
    ''' </summary>
    <Category("事件"), IsEventProperty(True), Description("打开下拉列表或菜单的时候执行。"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), PropertyOrder(3)> _
    Public Property DropDown As EventString

    <Category("事件"), IsEventProperty(True), Description("关闭下拉列表或菜单的时候执行。"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), PropertyOrder(4)> _
    Public Property DropDownClosed As EventString
        Get
            Return _DropDownClosed
        End Get
        Set(ByVal value As EventString)
            _DropDownClosed = value
        End Set
    End Property

#End Region

#Region "Private"
    Private mDropDown As EventString
    ''' <summary>
    ''' Backing store for the hand-written DropDownClosed accessors.
    ''' </summary>
    Private _DropDownClosed As EventString
#End Region
End Class
