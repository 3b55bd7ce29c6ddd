' Design-time model of the application button's drop-down menu. It extends RibbonDropDownItem,
' whose Left-pane children remain its Items, and adds two more panes: RightPaneItems reads the
' Right pane and BottomPaneItems the Bottom pane, each edited with RibbonItemCollectionEditor. It
' hides name, enabled state, image layout, both images, automatic text hiding and the double-click
' script from the grid. What stays visible is the drop-down width and the count of recent files
' listed on the right.
Imports System.ComponentModel
Imports System.Windows.Forms.Design
Imports System.Drawing.Design
<HelpID("1092")> _
Friend Class RibbonApplicationButton
    Inherits RibbonDropDownItem
#Region "属性"

#Region "隐藏属性"

    <Browsable(False)> _
    Public ReadOnly Property Name As String

    <Browsable(False)> _
    Public ReadOnly Property Enabled As Boolean

    <Browsable(False)> _
    Public ReadOnly Property TextImageRelation As TextImageRelationEnum

    <Browsable(False)> _
    Public ReadOnly Property LargeImage As String

    <Browsable(False)> _
    Public ReadOnly Property SmallImage As String

    ''' <summary>
    ''' Writes through this type have no effect: the getter returns MyBase.AutoHideText and the
    ''' setter discards its value, so the setting stays at whatever the base reports.
    ''' </summary>
    <Browsable(False)> _
    Public Overrides Property AutoHideText As Boolean
        Get
            Return MyBase.AutoHideText
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property
#End Region

    <Category("属性"), DisplayName("下拉宽度"), DefaultValue(400), PropertyOrder(90)> _
    Public Property DropdownWidth As Int32

    ''' <summary>
    ''' The count of recently opened files that the menu lists in its right side, per the
    ''' description.
    ''' </summary>
    <Category("属性"), DisplayName("最近文件个数"), DefaultValue(6), PropertyOrder(91), Description("在开始菜单右侧显示最近打开过文件的个数")> _
    Public Property RecentFiles As Int32

    ''' <summary>
    ''' Both pane properties follow the Items pattern: each get reads its pane afresh, and each set
    ''' ignores its value.
    ''' </summary>
    <Category("属性"), DisplayName("右侧项目"), PropertyOrder(102), Editor(GetType(RibbonItemCollectionEditor), GetType(UITypeEditor))> _
    Public Property RightPaneItems As Hashtable
        Get
            Return Children(RibbonPaneEnum.Right)
        End Get
        Set(ByVal value As Hashtable)
        End Set
    End Property

    <Category("属性"), DisplayName("底部项目"), PropertyOrder(103), Editor(GetType(RibbonItemCollectionEditor), GetType(UITypeEditor))> _
    Public Property BottomPaneItems As Hashtable
        Get
            Return Children(RibbonPaneEnum.Bottom)
        End Get
        Set(ByVal value As Hashtable)
        End Set

    End Property
#End Region

#Region "事件"

    ''' <summary>
    ''' Browsable(False) keeps this script out of the grid, but the property still stores to
    ''' _DoubleClick, so code can set and read it.
    ''' </summary>
    <Browsable(False), Category("事件"), IsEventProperty(True), Description("双击鼠标后执行。"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), PropertyOrder(6)> _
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

    Private mDropdownWidth As Integer
    Private _DoubleClick As EventString
    Private mRecentFiles As Integer
#End Region

End Class
