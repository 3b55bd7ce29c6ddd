Imports System.ComponentModel
Imports System.Drawing.Design

''' <summary>
''' Ribbon菜单
''' </summary>
<CodeCategory("Ribbon")> _
Friend Class Ribbon

    ''' <summary>
    ''' Every designer property in this class is write-only and only stores its value in the
    ''' matching private field. DataTable is the one member that hands stored state back out.
    ''' </summary>
    Private _VisualStyle As VisualStyleEnum
    Private _Text As String
    Private _Image As String
    Private _ShowFileName As Boolean
    Private _Minimized As Boolean
    Private _AllowMinimize As Boolean
    Private _RibbonRow As DataRow
    Private _QatRow As DataRow
    Friend QAT As RibbonQat
    Private _ConfigToolBarRow As DataRow
    Friend ConfigToolBar As RibbonConfigToolBar
    Private _ApplicationMenuRow As DataRow
    Friend ApplicationMenu As RibbonApplicationMenu
    Friend ContextMenus As ContextMenuCollection
    Friend Tabs As RibbonTabCollection
    Private _DataTable As DataTable
    ''' <summary>
    ''' Field order does not set display order. The PropertyOrder value on each property does, so
    ''' new slots can be declared anywhere in this list.
    ''' </summary>
    Private _Load As EventString
    Private _Click As EventString
    Private _DoubleClick As EventString
    Private _ChangeCanceled As EventString
    Private _ChangeCommitted As EventString
    Private _TextChanged As EventString
    Private _GotFocus As EventString
    Private _LostFocus As EventString
    Private _CheckedChanged As EventString
    Private _PressedChanged As EventString
    Private _PressedButtonChanged As EventString
    Private _DropDown As EventString
    Private _DropDownClosed As EventString
    Private _SelectedIndexChanged As EventString
    Private _DialogLauncherClick As EventString
    Private _SelectTab As EventString
    Private _DeselectTab As EventString
    Private _SystemIdle As EventString
    Private _CurrentTableChanged As EventString
    Private _MainTableChanged As EventString
    Private _PositionChanged As EventString
    Private _CurrentChanged As EventString
    Private _AfterSelRangeChange As EventString
    Private _AfterSelChange As EventString
    Private _LoadUserSetting As EventString

    ''' <summary>
    ''' Only this class can assign _DataTable. Callers in the assembly can reach the table through
    ''' this reference but cannot swap in another table.
    ''' </summary>
    Friend ReadOnly Property DataTable() As DataTable
        Get
            Return _DataTable
        End Get
    End Property

#Region "属性"

    <Category("属性"), DisplayName("标题"), PropertyOrder(1)> _
    Public WriteOnly Property Text() As String
        Set(ByVal value As String)
            _Text = value
        End Set
    End Property

    ''' <summary>
    ''' The icon is kept as a string rather than an image object. ImageSelector is only the editor
    ''' the grid opens to choose it.
    ''' </summary>
    <Category("属性"), DisplayName("图标"), Description("一个32*32尺寸的图标，或者对应大小的图片。"), PropertyOrder(3), _
     Editor(GetType(ImageSelector), GetType(UITypeEditor))> _
    Public WriteOnly Property Image() As String
        Set(ByVal value As String)
            _Image = value
        End Set
    End Property

    ''' <summary>
    ''' Fractional orders fit options between existing ones without renumbering: 3.1 and 3.11 follow
    ''' Image at 3 and come before ShowFileName at 3.2. DefaultValue only tells the grid which value
    ''' counts as unchanged; it never sets the backing field.
    ''' </summary>
    <Category("属性"), DisplayName("允许最小化"), PropertyOrder(3.1), DefaultValue(False)> _
    Public WriteOnly Property AllowMinimize() As Boolean
        Set(ByVal value As Boolean)
            _AllowMinimize = value
        End Set
    End Property

    <Category("属性"), DisplayName("默认最小化"), PropertyOrder(3.11), DefaultValue(False)> _
    Public WriteOnly Property Minimized() As Boolean
        Set(ByVal value As Boolean)
            _Minimized = value
        End Set
    End Property

    <Category("属性"), DisplayName("显示文件名"), Description("是否在标题栏显示当前打开文件的名称。"), PropertyOrder(3.2), DefaultValue(True)> _
    Public WriteOnly Property ShowFileName() As Boolean
        Set(ByVal value As Boolean)
            _ShowFileName = value
        End Set
    End Property

#End Region

#Region "全局事件"

    ''' <summary>
    ''' All global events share HelpID 1129 and all system events share 1130, so a new slot should
    ''' take the code of its category. The CodeEditor editor opens each event value for editing as
    ''' code.
    ''' </summary>
    <Category("全局事件"), Description("单击某按钮后执行。"), PropertyOrder(1), _
     Editor(GetType(CodeEditor), GetType(UITypeEditor)), IsEventProperty(True), HelpID("1129")> _
    Public WriteOnly Property Click() As EventString
        Set(ByVal value As EventString)
            _Click = value
        End Set
    End Property

    ''' <summary>
    ''' Browsable(False) hides this slot from the property grid, so _DoubleClick can be set only by
    ''' code that calls this setter, never from the grid.
    ''' </summary>
    <Category("全局事件"), Description("双击某按钮后执行。"), PropertyOrder(2), Browsable(False), _
     Editor(GetType(CodeEditor), GetType(UITypeEditor)), IsEventProperty(True), HelpID("1129")> _
    Public WriteOnly Property DoubleClick() As EventString
        Set(ByVal value As EventString)
            _DoubleClick = value
        End Set
    End Property

    <Category("全局事件"), Description("某编辑框取消修改后执行。"), PropertyOrder(3), _
     Editor(GetType(CodeEditor), GetType(UITypeEditor)), IsEventProperty(True), HelpID("1129")> _
    Public WriteOnly Property ChangeCanceled() As EventString
        Set(ByVal value As EventString)
            _ChangeCanceled = value
        End Set
    End Property

    <Category("全局事件"), Description("某编辑框提交修改后执行。"), PropertyOrder(4), _
     Editor(GetType(CodeEditor), GetType(UITypeEditor)), IsEventProperty(True), HelpID("1129")> _
    Public WriteOnly Property ChangeCommitted() As EventString
        Set(ByVal value As EventString)
            _ChangeCommitted = value
        End Set
    End Property

    <Category("全局事件"), Description("某编辑框内容改变后执行。"), PropertyOrder(5), _
     Editor(GetType(CodeEditor), GetType(UITypeEditor)), IsEventProperty(True), HelpID("1129")> _
    Public WriteOnly Property TextChanged() As EventString
        Set(ByVal value As EventString)
            _TextChanged = value
        End Set
    End Property

    <Category("全局事件"), Description("某编辑框获得输入焦点后执行。"), PropertyOrder(6), _
     Editor(GetType(CodeEditor), GetType(UITypeEditor)), IsEventProperty(True), HelpID("1129")> _
    Public WriteOnly Property GotFocus() As EventString
        Set(ByVal value As EventString)
            _GotFocus = value
        End Set
    End Property

    <Category("全局事件"), Description("某编辑框失去输入焦点后执行。"), PropertyOrder(7), _
     Editor(GetType(CodeEditor), GetType(UITypeEditor)), IsEventProperty(True), HelpID("1129")> _
    Public WriteOnly Property LostFocus() As EventString
        Set(ByVal value As EventString)
            _LostFocus = value
        End Set
    End Property

    <Category("全局事件"), Description("某检查框的选中状态改变后执行。"), PropertyOrder(9), _
     Editor(GetType(CodeEditor), GetType(UITypeEditor)), IsEventProperty(True), HelpID("1129")> _
    Public WriteOnly Property CheckedChanged() As EventString
        Set(ByVal value As EventString)
            _CheckedChanged = value
        End Set
    End Property

    <Category("全局事件"), Description("某状态按钮的状态改变后执行。"), PropertyOrder(10), _
     Editor(GetType(CodeEditor), GetType(UITypeEditor)), IsEventProperty(True), HelpID("1129")> _
    Public WriteOnly Property PressedChanged() As EventString
        Set(ByVal value As EventString)
            _PressedChanged = value
        End Set
    End Property

    <Category("全局事件"), Description("在状态分组中，某一个状态按钮的状态改变后执行。"), PropertyOrder(11), _
     Editor(GetType(CodeEditor), GetType(UITypeEditor)), IsEventProperty(True), HelpID("1129")> _
    Public WriteOnly Property PressedButtonChanged() As EventString
        Set(ByVal value As EventString)
            _PressedButtonChanged = value
        End Set
    End Property

    <Category("全局事件"), Description("在某组合框中选择不同项目后执行。"), PropertyOrder(12), _
     Editor(GetType(CodeEditor), GetType(UITypeEditor)), IsEventProperty(True), HelpID("1129")> _
    Public WriteOnly Property SelectedIndexChanged() As EventString
        Set(ByVal value As EventString)
            _SelectedIndexChanged = value
        End Set
    End Property

    <Category("全局事件"), Description("打开下拉列表或菜单的时候执行。"), PropertyOrder(13), _
     Editor(GetType(CodeEditor), GetType(UITypeEditor)), IsEventProperty(True), HelpID("1129")> _
    Public WriteOnly Property DropDown() As EventString
        Set(ByVal value As EventString)
            _DropDown = value
        End Set
    End Property

    <Category("全局事件"), Description("关闭下拉列表或菜单的时候执行。"), PropertyOrder(14), _
     Editor(GetType(CodeEditor), GetType(UITypeEditor)), IsEventProperty(True), HelpID("1129")> _
    Public WriteOnly Property DropDownClosed() As EventString
        Set(ByVal value As EventString)
            _DropDownClosed = value
        End Set
    End Property

    <Category("全局事件"), Description("单击某分组的对话按钮后执行"), PropertyOrder(15), _
     Editor(GetType(CodeEditor), GetType(UITypeEditor)), IsEventProperty(True), HelpID("1129")> _
    Public WriteOnly Property DialogLauncherClick() As EventString
        Set(ByVal value As EventString)
            _DialogLauncherClick = value
        End Set
    End Property

    <Category("全局事件"), Description("选择某功能区后执行。"), PropertyOrder(16), _
     Editor(GetType(CodeEditor), GetType(UITypeEditor)), IsEventProperty(True), HelpID("1129")> _
    Public WriteOnly Property SelectTab() As EventString
        Set(ByVal value As EventString)
            _SelectTab = value
        End Set
    End Property

    <Category("全局事件"), Description("离开某功能区后执行。"), PropertyOrder(17), _
     Editor(GetType(CodeEditor), GetType(UITypeEditor)), IsEventProperty(True), HelpID("1129")> _
    Public WriteOnly Property DeselectTab() As EventString
        Set(ByVal value As EventString)
            _DeselectTab = value
        End Set
    End Property

#End Region

#Region "系统事件"

    ''' <summary>
    ''' Order 0 puts SystemIdle ahead of every other system event, including Load, which is declared
    ''' first among the fields but is shown at 7.
    ''' </summary>
    <Category("系统事件"), Description("系统空闲的时候执行。"), PropertyOrder(0), _
     Editor(GetType(CodeEditor), GetType(UITypeEditor)), IsEventProperty(True), HelpID("1130")> _
    Public WriteOnly Property SystemIdle() As EventString
        Set(ByVal value As EventString)
            _SystemIdle = value
        End Set
    End Property

    <Category("系统事件"), Description("选择不同主表后执行。"), PropertyOrder(1), _
     Editor(GetType(CodeEditor), GetType(UITypeEditor)), IsEventProperty(True), HelpID("1130")> _
    Public WriteOnly Property MainTableChanged() As EventString
        Set(ByVal value As EventString)
            _MainTableChanged = value
        End Set
    End Property

    <Category("系统事件"), Description("选择不同表后执行。"), PropertyOrder(2), _
     Editor(GetType(CodeEditor), GetType(UITypeEditor)), IsEventProperty(True), HelpID("1130")> _
    Public WriteOnly Property CurrentTableChanged() As EventString
        Set(ByVal value As EventString)
            _CurrentTableChanged = value
        End Set
    End Property

    <Category("系统事件"), Description("选择不同行后执行。"), PropertyOrder(4), _
     Editor(GetType(CodeEditor), GetType(UITypeEditor)), IsEventProperty(True), HelpID("1130")> _
    Public WriteOnly Property CurrentChanged() As EventString
        Set(ByVal value As EventString)
            _CurrentChanged = value
        End Set
    End Property

    <Category("系统事件"), Description("选择不同行位置后执行。"), PropertyOrder(5), _
     Editor(GetType(CodeEditor), GetType(UITypeEditor)), IsEventProperty(True), HelpID("1130")> _
    Public WriteOnly Property PositionChanged() As EventString
        Set(ByVal value As EventString)
            _PositionChanged = value
        End Set
    End Property

    ''' <summary>
    ''' Order 5.1 keeps this between PositionChanged at 5 and AfterSelRangeChange at 6.
    ''' </summary>
    <Category("系统事件"), Description("选择不同的单元格后执行，也就是表的RowSel、ColSel属性发生变化后执行。"), PropertyOrder(5.1), _
     Editor(GetType(CodeEditor), GetType(UITypeEditor)), IsEventProperty(True), HelpID("1130")> _
    Public WriteOnly Property AfterSelChange() As EventString
        Set(ByVal value As EventString)
            _AfterSelChange = value
        End Set
    End Property

    <Category("系统事件"), Description("在表中选择不同区域后执行，也就是表的TopRow、LeftCol、BottomRow、RightCol等属性发生变化后执行。"), PropertyOrder(6), _
     Editor(GetType(CodeEditor), GetType(UITypeEditor)), IsEventProperty(True), HelpID("1130")> _
    Public WriteOnly Property AfterSelRangeChange() As EventString
        Set(ByVal value As EventString)
            _AfterSelRangeChange = value
        End Set
    End Property

    <Category("系统事件"), Description("生成菜单后执行，通常用来做一些初始化工作。"), PropertyOrder(7), _
     Editor(GetType(CodeEditor), GetType(UITypeEditor)), IsEventProperty(True), HelpID("1130")> _
    Public WriteOnly Property Load() As EventString
        Set(ByVal value As EventString)
            _Load = value
        End Set
    End Property

    <Category("系统事件"), Description("打开系统或者切换用户之后执行，可以在此针对用户进行权限方面的设置。"), PropertyOrder(8), _
     Editor(GetType(CodeEditor), GetType(UITypeEditor)), IsEventProperty(True), HelpID("1130")> _
    Public WriteOnly Property LoadUserSetting() As EventString
        Set(ByVal value As EventString)
            _LoadUserSetting = value
        End Set
    End Property

#End Region

End Class
