Imports System.ComponentModel
Imports System.Drawing.Design

''' <summary>
''' Ribbon菜单
''' </summary>
<CodeCategory("Ribbon")> _
Friend Class Ribbon

    ''' <summary>
    ''' Every designer property in this class stores its value in the matching private field; the
    ''' rows of the ribbon are kept in _DataTable.
    ''' </summary>
    Private _VisualStyle As VisualStyleEnum
    Private _Text As String
    Private _Image As String
    Private _ShowFileName As Boolean
    Private _Minimized As Boolean
    Private _AllowMinimize As Boolean
    Private _RibbonRow As DataRow
    Private _QatRow As DataRow
    ''' <summary>
    ''' Save writes only the ribbon's own row. Changes to this sheet or the other two fixed sheets
    ''' reach the table only through a separate WriteSheet call.
    ''' </summary>
    Friend QAT As QuickAccessToolbar
    Private _ConfigToolBarRow As DataRow
    Friend ConfigToolBar As HiddenRibbonItem
    Private _ApplicationMenuRow As DataRow
    Friend ApplicationMenu As RibbonApplicationButton
    Friend ContextMenus As ContextMenuContainer
    Friend Tabs As RibbonHost
    Private _DataTable As System.Data.DataTable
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
    Friend ReadOnly Property DataTable() As System.Data.DataTable
        Get
            Return _DataTable
        End Get
    End Property

#Region "属性"

    ''' <summary>
    ''' ReadSheet and WriteSheet move each writable property to and from a column named after the
    ''' property, so renaming one leaves its stored value in an unused column.
    ''' </summary>
    <Category("属性"), DisplayName("标题"), PropertyOrder(1)> _
    Public Property Text() As String
        Get
            Return _Text
        End Get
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
    Public Property Image() As String
        Get
            Return _Image
        End Get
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
    Public Property AllowMinimize() As Boolean
        Get
            Return _AllowMinimize
        End Get
        Set(ByVal value As Boolean)
            _AllowMinimize = value
        End Set
    End Property

    <Category("属性"), DisplayName("默认最小化"), PropertyOrder(3.11), DefaultValue(False)> _
    Public Property Minimized() As Boolean
        Get
            Return _Minimized
        End Get
        Set(ByVal value As Boolean)
            ' WriteSheet stores this through the Boolean converter as invariant text, for example
            ' "True", and ReadSheet converts it back.
            _Minimized = value
        End Set
    End Property

    <Category("属性"), DisplayName("显示文件名"), Description("是否在标题栏显示当前打开文件的名称。"), PropertyOrder(3.2), DefaultValue(True)> _
    Public Property ShowFileName() As Boolean
        Get
            Return _ShowFileName
        End Get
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
    Public Property Click() As EventString
        Get
            ' Stays Nothing until set. WriteSheet then stores DBNull and ReadSheet skips null
            ' columns, so an empty event survives a save and reload as Nothing.
            Return _Click
        End Get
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
    Public Property DoubleClick() As EventString
        Get
            ' TypeDescriptor.GetProperties with no attribute filter still lists this property, so
            ' ReadSheet and WriteSheet carry _DoubleClick to and from the row.
            Return _DoubleClick
        End Get
        Set(ByVal value As EventString)
            _DoubleClick = value
        End Set
    End Property

    <Category("全局事件"), Description("某编辑框取消修改后执行。"), PropertyOrder(3), _
     Editor(GetType(CodeEditor), GetType(UITypeEditor)), IsEventProperty(True), HelpID("1129")> _
    Public Property ChangeCanceled() As EventString
        Get
            Return _ChangeCanceled
        End Get
        Set(ByVal value As EventString)
            _ChangeCanceled = value
        End Set
    End Property

    <Category("全局事件"), Description("某编辑框提交修改后执行。"), PropertyOrder(4), _
     Editor(GetType(CodeEditor), GetType(UITypeEditor)), IsEventProperty(True), HelpID("1129")> _
    Public Property ChangeCommitted() As EventString
        Get
            Return _ChangeCommitted
        End Get
        Set(ByVal value As EventString)
            _ChangeCommitted = value
        End Set
    End Property

    <Category("全局事件"), Description("某编辑框内容改变后执行。"), PropertyOrder(5), _
     Editor(GetType(CodeEditor), GetType(UITypeEditor)), IsEventProperty(True), HelpID("1129")> _
    Public Property TextChanged() As EventString
        Get
            Return _TextChanged
        End Get
        Set(ByVal value As EventString)
            _TextChanged = value
        End Set
    End Property

    <Category("全局事件"), Description("某编辑框获得输入焦点后执行。"), PropertyOrder(6), _
     Editor(GetType(CodeEditor), GetType(UITypeEditor)), IsEventProperty(True), HelpID("1129")> _
    Public Property GotFocus() As EventString
        Get
            Return _GotFocus
        End Get
        Set(ByVal value As EventString)
            _GotFocus = value
        End Set
    End Property

    <Category("全局事件"), Description("某编辑框失去输入焦点后执行。"), PropertyOrder(7), _
     Editor(GetType(CodeEditor), GetType(UITypeEditor)), IsEventProperty(True), HelpID("1129")> _
    Public Property LostFocus() As EventString
        Get
            Return _LostFocus
        End Get
        Set(ByVal value As EventString)
            _LostFocus = value
        End Set
    End Property

    <Category("全局事件"), Description("某检查框的选中状态改变后执行。"), PropertyOrder(9), _
     Editor(GetType(CodeEditor), GetType(UITypeEditor)), IsEventProperty(True), HelpID("1129")> _
    Public Property CheckedChanged() As EventString
        Get
            Return _CheckedChanged
        End Get
        Set(ByVal value As EventString)
            _CheckedChanged = value
        End Set
    End Property

    <Category("全局事件"), Description("某状态按钮的状态改变后执行。"), PropertyOrder(10), _
     Editor(GetType(CodeEditor), GetType(UITypeEditor)), IsEventProperty(True), HelpID("1129")> _
    Public Property PressedChanged() As EventString
        Get
            Return _PressedChanged
        End Get
        Set(ByVal value As EventString)
            _PressedChanged = value
        End Set
    End Property

    <Category("全局事件"), Description("在状态分组中，某一个状态按钮的状态改变后执行。"), PropertyOrder(11), _
     Editor(GetType(CodeEditor), GetType(UITypeEditor)), IsEventProperty(True), HelpID("1129")> _
    Public Property PressedButtonChanged() As EventString
        Get
            Return _PressedButtonChanged
        End Get
        Set(ByVal value As EventString)
            _PressedButtonChanged = value
        End Set
    End Property

    <Category("全局事件"), Description("在某组合框中选择不同项目后执行。"), PropertyOrder(12), _
     Editor(GetType(CodeEditor), GetType(UITypeEditor)), IsEventProperty(True), HelpID("1129")> _
    Public Property SelectedIndexChanged() As EventString
        Get
            Return _SelectedIndexChanged
        End Get
        Set(ByVal value As EventString)
            _SelectedIndexChanged = value
        End Set
    End Property

    <Category("全局事件"), Description("打开下拉列表或菜单的时候执行。"), PropertyOrder(13), _
     Editor(GetType(CodeEditor), GetType(UITypeEditor)), IsEventProperty(True), HelpID("1129")> _
    Public Property DropDown() As EventString
        Get
            Return _DropDown
        End Get
        Set(ByVal value As EventString)
            _DropDown = value
        End Set
    End Property

    <Category("全局事件"), Description("关闭下拉列表或菜单的时候执行。"), PropertyOrder(14), _
     Editor(GetType(CodeEditor), GetType(UITypeEditor)), IsEventProperty(True), HelpID("1129")> _
    Public Property DropDownClosed() As EventString
        Get
            Return _DropDownClosed
        End Get
        Set(ByVal value As EventString)
            _DropDownClosed = value
        End Set
    End Property

    <Category("全局事件"), Description("单击某分组的对话按钮后执行"), PropertyOrder(15), _
     Editor(GetType(CodeEditor), GetType(UITypeEditor)), IsEventProperty(True), HelpID("1129")> _
    Public Property DialogLauncherClick() As EventString
        Get
            Return _DialogLauncherClick
        End Get
        Set(ByVal value As EventString)
            _DialogLauncherClick = value
        End Set
    End Property

    <Category("全局事件"), Description("选择某功能区后执行。"), PropertyOrder(16), _
     Editor(GetType(CodeEditor), GetType(UITypeEditor)), IsEventProperty(True), HelpID("1129")> _
    Public Property SelectTab() As EventString
        Get
            Return _SelectTab
        End Get
        Set(ByVal value As EventString)
            _SelectTab = value
        End Set
    End Property

    <Category("全局事件"), Description("离开某功能区后执行。"), PropertyOrder(17), _
     Editor(GetType(CodeEditor), GetType(UITypeEditor)), IsEventProperty(True), HelpID("1129")> _
    Public Property DeselectTab() As EventString
        Get
            Return _DeselectTab
        End Get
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
    Public Property SystemIdle() As EventString
        Get
            Return _SystemIdle
        End Get
        Set(ByVal value As EventString)
            _SystemIdle = value
        End Set
    End Property

    <Category("系统事件"), Description("选择不同主表后执行。"), PropertyOrder(1), _
     Editor(GetType(CodeEditor), GetType(UITypeEditor)), IsEventProperty(True), HelpID("1130")> _
    Public Property MainTableChanged() As EventString
        Get
            Return _MainTableChanged
        End Get
        Set(ByVal value As EventString)
            _MainTableChanged = value
        End Set
    End Property

    <Category("系统事件"), Description("选择不同表后执行。"), PropertyOrder(2), _
     Editor(GetType(CodeEditor), GetType(UITypeEditor)), IsEventProperty(True), HelpID("1130")> _
    Public Property CurrentTableChanged() As EventString
        Get
            Return _CurrentTableChanged
        End Get
        Set(ByVal value As EventString)
            _CurrentTableChanged = value
        End Set
    End Property

    <Category("系统事件"), Description("选择不同行后执行。"), PropertyOrder(4), _
     Editor(GetType(CodeEditor), GetType(UITypeEditor)), IsEventProperty(True), HelpID("1130")> _
    Public Property CurrentChanged() As EventString
        Get
            Return _CurrentChanged
        End Get
        Set(ByVal value As EventString)
            _CurrentChanged = value
        End Set
    End Property

    <Category("系统事件"), Description("选择不同行位置后执行。"), PropertyOrder(5), _
     Editor(GetType(CodeEditor), GetType(UITypeEditor)), IsEventProperty(True), HelpID("1130")> _
    Public Property PositionChanged() As EventString
        Get
            Return _PositionChanged
        End Get
        Set(ByVal value As EventString)
            _PositionChanged = value
        End Set
    End Property

    ''' <summary>
    ''' Order 5.1 keeps this between PositionChanged at 5 and AfterSelRangeChange at 6.
    ''' </summary>
    <Category("系统事件"), Description("选择不同的单元格后执行，也就是表的RowSel、ColSel属性发生变化后执行。"), PropertyOrder(5.1), _
     Editor(GetType(CodeEditor), GetType(UITypeEditor)), IsEventProperty(True), HelpID("1130")> _
    Public Property AfterSelChange() As EventString
        Get
            Return _AfterSelChange
        End Get
        Set(ByVal value As EventString)
            _AfterSelChange = value
        End Set
    End Property

    <Category("系统事件"), Description("在表中选择不同区域后执行，也就是表的TopRow、LeftCol、BottomRow、RightCol等属性发生变化后执行。"), PropertyOrder(6), _
     Editor(GetType(CodeEditor), GetType(UITypeEditor)), IsEventProperty(True), HelpID("1130")> _
    Public Property AfterSelRangeChange() As EventString
        Get
            Return _AfterSelRangeChange
        End Get
        Set(ByVal value As EventString)
            _AfterSelRangeChange = value
        End Set
    End Property

    <Category("系统事件"), Description("生成菜单后执行，通常用来做一些初始化工作。"), PropertyOrder(7), _
     Editor(GetType(CodeEditor), GetType(UITypeEditor)), IsEventProperty(True), HelpID("1130")> _
    Public Property Load() As EventString
        Get
            Return _Load
        End Get
        Set(ByVal value As EventString)
            _Load = value
        End Set
    End Property

    <Category("系统事件"), Description("打开系统或者切换用户之后执行，可以在此针对用户进行权限方面的设置。"), PropertyOrder(8), _
     Editor(GetType(CodeEditor), GetType(UITypeEditor)), IsEventProperty(True), HelpID("1130")> _
    Public Property LoadUserSetting() As EventString
        Get
            Return _LoadUserSetting
        End Get
        Set(ByVal value As EventString)
            _LoadUserSetting = value
        End Set
    End Property

#End Region

#Region "功能区的行"

    ''' <summary>
    ''' 以功能区的表建立功能区设计：表中缺少的列和固定的行（功能区、应用程序菜单、快速访问工具栏、配置工具栏）先加入，
    ''' 功能区自身的设置从它的行读入。每个项目一行：名称、类型、上级项目的名称、所在面板、次序，以及它的各个设置。
    ''' </summary>
    Friend Sub New(ByVal table As System.Data.DataTable)
        ' The table is kept by reference, so the columns and fixed rows added below are added to
        ' the caller's table itself.
        _DataTable = table
        ' Only missing columns are added, and existing ones keep their type. FixedRow and AddItem
        ' fill new rows by position, so these five are expected to be the first columns, in this
        ' order.
        If Not table.Columns.Contains("Name") Then table.Columns.Add("Name", GetType(String))
        If Not table.Columns.Contains("Type") Then table.Columns.Add("Type", GetType(Integer))
        If Not table.Columns.Contains("Parent") Then table.Columns.Add("Parent", GetType(String))
        If Not table.Columns.Contains("Pane") Then table.Columns.Add("Pane", GetType(Integer))
        ' Sort drives the order of every Children result and is compacted by MoveBy.
        If Not table.Columns.Contains("Sort") Then table.Columns.Add("Sort", GetType(Integer))
        ' On an empty table this creates four rows in the order Ribbon, ApplicationMenu, QAT,
        ' ConfigBar; on a loaded table each is found by its Type.
        _RibbonRow = FixedRow("Ribbon", RibbonItemTypeEnum.Ribbon)
        _ApplicationMenuRow = FixedRow("ApplicationMenu", RibbonItemTypeEnum.ApplicationMenu)
        _QatRow = FixedRow("QAT", RibbonItemTypeEnum.QAT)
        ' The row is created with the name ConfigBar, while the field holding its sheet is
        ' ConfigToolBar.
        _ConfigToolBarRow = FixedRow("ConfigBar", RibbonItemTypeEnum.ConfigBar)
        ' The ribbon's own row is read into this object, while the other three fixed rows each get
        ' a new sheet from Sheet.
        ReadSheet(Me, _RibbonRow)
        ' The casts hold because FixedRow returns a row whose Type is the one Sheet maps to each
        ' of these classes.
        ApplicationMenu = CType(Sheet(_ApplicationMenuRow), RibbonApplicationButton)
        QAT = CType(Sheet(_QatRow), QuickAccessToolbar)
        ConfigToolBar = CType(Sheet(_ConfigToolBarRow), HiddenRibbonItem)
        Tabs = New RibbonHost With {.Owner = Me}
        ContextMenus = New ContextMenuContainer With {.Owner = Me}
    End Sub

    ''' <summary>
    ''' 功能区自身的行：各功能区位于它的左侧面板，各快捷菜单位于它的右侧面板
    ''' </summary>
    Friend ReadOnly Property RibbonRow() As DataRow
        Get
            Return _RibbonRow
        End Get
    End Property

    ''' <summary>
    ''' Rows are matched by Type, not Name, so a fixed row found here may carry a different name. A
    ''' new row gets a DBNull Parent, pane 0 and sort 0, so it never appears in any Children result.
    ''' </summary>
    Private Function FixedRow(ByVal name As String, ByVal kind As RibbonItemTypeEnum) As DataRow
        Dim rows As DataRow() = _DataTable.Select("Type = " & CInt(kind))
        If rows.Length > 0 Then Return rows(0)
        Return _DataTable.Rows.Add(name, CInt(kind), DBNull.Value, 0, 0)
    End Function

    ''' <summary>
    ''' 把功能区自身的设置写回它的行
    ''' </summary>
    Friend Sub Save()
        ' The three other fixed sheets built by the constructor are not written here.
        WriteSheet(Me, _RibbonRow)
    End Sub

    ''' <summary>
    ''' 一行所对应类型的属性表，设置从行读入
    ''' </summary>
    Friend Shared Function Sheet(ByVal row As DataRow) As RibbonItem2
        ' Each Type value maps to one sheet class, and the names need not match: FontComboBox gets
        ' RibbonDropDown and CodeReportList gets RibbonExcelReportListAlternate. The Ribbon type
        ' has no case because that row is read into the Ribbon object itself, so passing it here
        ' throws ArgumentException with the raw Type value.
        Dim item As RibbonItem2
        Select Case CType(row("Type"), RibbonItemTypeEnum)
            Case RibbonItemTypeEnum.ApplicationMenu : item = New RibbonApplicationButton
            Case RibbonItemTypeEnum.QAT : item = New QuickAccessToolbar
            Case RibbonItemTypeEnum.ConfigBar : item = New HiddenRibbonItem
            Case RibbonItemTypeEnum.PaperList : item = New RibbonPaperList
            Case RibbonItemTypeEnum.Tab : item = New RibbonTab
            Case RibbonItemTypeEnum.WindowList : item = New RibbonWindowList
            Case RibbonItemTypeEnum.Group : item = New RibbonGroup
            Case RibbonItemTypeEnum.ToggleGroup : item = New RibbonToggleGroup
            Case RibbonItemTypeEnum.ToolBar : item = New RibbonToolBar
            Case RibbonItemTypeEnum.Button : item = New RibbonButton2
            Case RibbonItemTypeEnum.CheckBox : item = New RibbonCheckBox
            Case RibbonItemTypeEnum.ColorPicker : item = New RibbonColorPicker
            Case RibbonItemTypeEnum.ComboBox : item = New RibbonComboBox
            Case RibbonItemTypeEnum.TextBox : item = New RibbonTextBox
            Case RibbonItemTypeEnum.FontComboBox : item = New RibbonDropDown
            Case RibbonItemTypeEnum.Label : item = New RibbonLabel
            Case RibbonItemTypeEnum.MenuButton : item = New RibbonMenuButton
            Case RibbonItemTypeEnum.Separator : item = New RibbonSeparatorItem
            Case RibbonItemTypeEnum.SplitButton : item = New RibbonSplitButton
            Case RibbonItemTypeEnum.ToggleButton : item = New RibbonToggleButton
            Case RibbonItemTypeEnum.TableViewList : item = New RibbonTableViewList
            Case RibbonItemTypeEnum.GroupTableList : item = New RibbonGroupTableList
            Case RibbonItemTypeEnum.CrossTableList : item = New RibbonCrossTableList
            Case RibbonItemTypeEnum.SubtotalModeList : item = New RibbonSubtotalModeList
            Case RibbonItemTypeEnum.ExcelReportList : item = New RibbonExcelReportList
            Case RibbonItemTypeEnum.CodeReportList : item = New RibbonExcelReportListAlternate
            Case RibbonItemTypeEnum.DatePicker : item = New RibbonDatePicker
            Case RibbonItemTypeEnum.NumericBox : item = New RibbonNumericBox
            Case RibbonItemTypeEnum.ProgressBar : item = New RibbonProgressBar
            Case RibbonItemTypeEnum.ContextMenu : item = New ContextMenu2
            Case RibbonItemTypeEnum.ContextCommand : item = New ContextCommandItem
            Case RibbonItemTypeEnum.ContextCommandMenu : item = New ContextCommandMenuItem
            Case Else : Throw New ArgumentException(CStr(row("Type")))
        End Select
        item.Load(row)
        Return item
    End Function

    ''' <summary>
    ''' 属性表中保存到行的属性：可写的设置和事件代码，下级项目除外
    ''' </summary>
    Private Shared Function Kept(ByVal pd As PropertyDescriptor) As Boolean
        ' Example: a writable String property passes, while a read-only one, or any property typed
        ' Hashtable, is skipped by both ReadSheet and WriteSheet.
        Return Not pd.IsReadOnly AndAlso pd.PropertyType IsNot GetType(Hashtable)
    End Function

    ''' <summary>
    ''' 从行读入属性表的设置，每个设置一列，以文本保存
    ''' </summary>
    Friend Shared Sub ReadSheet(ByVal sheet As Object, ByVal row As DataRow)
        ' Every property the sheet's type descriptor reports is checked, hidden ones included.
        For Each pd As PropertyDescriptor In TypeDescriptor.GetProperties(sheet)
            ' A missing column or a DBNull value leaves the property as the sheet already has it,
            ' so a column added later for other rows changes nothing on old ones.
            If Not Kept(pd) OrElse Not row.Table.Columns.Contains(pd.Name) OrElse row.IsNull(pd.Name) Then Continue For
            If pd.PropertyType Is GetType(EventString) Then
                ' An event's text is wrapped directly in an EventString; no type converter is
                ' involved.
                pd.SetValue(sheet, New EventString(CStr(row(pd.Name))))
            Else
                ' Invariant conversion matches WriteSheet's ConvertToInvariantString, so values
                ' such as 1.5 read back the same under any current culture.
                pd.SetValue(sheet, pd.Converter.ConvertFromInvariantString(CStr(row(pd.Name))))
            End If
        Next
    End Sub

    ''' <summary>
    ''' 把属性表的设置写入行，缺少的列先加入
    ''' </summary>
    Friend Shared Sub WriteSheet(ByVal sheet As Object, ByVal row As DataRow)
        For Each pd As PropertyDescriptor In TypeDescriptor.GetProperties(sheet)
            If Not Kept(pd) Then Continue For
            ' New columns are always String, since every value is kept as text. Other rows get
            ' DBNull in them, which ReadSheet skips.
            If Not row.Table.Columns.Contains(pd.Name) Then row.Table.Columns.Add(pd.Name, GetType(String))
            Dim value As Object = pd.GetValue(sheet)
            ' Nothing becomes DBNull, which ReadSheet skips, so a cleared value comes back as the
            ' sheet's default on the next read rather than as an empty string.
            If value Is Nothing Then
                row(pd.Name) = DBNull.Value
            ElseIf TypeOf value Is EventString Then
                ' Event code is saved with ToString, the counterpart of the EventString
                ' constructor that ReadSheet uses.
                row(pd.Name) = value.ToString
            Else
                row(pd.Name) = pd.Converter.ConvertToInvariantString(value)
            End If
        Next
    End Sub

    ''' <summary>
    ''' 位于上级项目指定面板的各行，按次序
    ''' </summary>
    Friend Shared Function Children(ByVal parent As DataRow, ByVal pane As RibbonPaneEnum) As DataRow()
        ' Quotes in the name are doubled for the filter, so a parent named a'b matches as 'a''b'.
        ' Rows come back in ascending Sort.
        Return parent.Table.Select("[Parent] = '" & CStr(parent("Name")).Replace("'", "''") & "' AND Pane = " & CInt(pane), "Sort")
    End Function

    ''' <summary>
    ''' 位于上级项目指定面板的下级项目，按名称
    ''' </summary>
    Friend Shared Function Items(ByVal parent As DataRow, ByVal pane As RibbonPaneEnum) As Hashtable
        ' Keys are the Name values, so the result loses the Sort order that Children returned.
        Dim list As New Hashtable
        For Each row As DataRow In Children(parent, pane)
            ' Hashtable.Add throws if two children share a Name; AddItem and Rename keep names
            ' unique across the whole table.
            list.Add(row("Name"), row)
        Next
        Return list
    End Function

    Private Shared Function Exists(ByVal table As System.Data.DataTable, ByVal name As String) As Boolean
        ' The check covers every row of the table, not only one parent's children.
        Return table.Select("Name = '" & name.Replace("'", "''") & "'").Length > 0
    End Function

    ''' <summary>
    ''' 在上级项目的面板末尾加入一个项目，名称为类型加序号，标题同名称
    ''' </summary>
    Friend Shared Function AddItem(ByVal parent As DataRow, ByVal pane As RibbonPaneEnum, ByVal kind As RibbonItemTypeEnum) As DataRow
        ' Example: with Button1 and Button2 present, n goes 1, 2, 3 and the new name is Button3.
        ' If Button1 is deleted later, the next new button reuses Button1.
        Dim n As Integer = 1
        Do While Exists(parent.Table, kind.ToString & n)
            n += 1
        Loop
        Dim siblings As DataRow() = Children(parent, pane)
        ' Sort is one past the last sibling's Sort, not the sibling count: siblings at 0 and 4
        ' give 5, and an empty pane gives 0.
        Dim sort As Integer = If(siblings.Length = 0, 0, CInt(siblings(siblings.Length - 1)("Sort")) + 1)
        ' Values go in by position: the generated name, the Type as a number, the parent's Name,
        ' the pane number and the Sort just computed.
        Dim row As DataRow = parent.Table.Rows.Add(kind.ToString & n, CInt(kind), parent("Name"), CInt(pane), sort)
        Dim item As RibbonItem2 = Sheet(row)
        Dim text As PropertyDescriptor = TypeDescriptor.GetProperties(item)("Text")
        ' Sheets with no writable Text property keep no caption.
        If text IsNot Nothing AndAlso Not text.IsReadOnly Then text.SetValue(item, item.Name)
        ' Writing the whole sheet gives the new row a value, or DBNull, in every setting column.
        ' It also adds any columns this type needs that the table lacks.
        WriteSheet(item, row)
        Return row
    End Function

    ''' <summary>
    ''' 在上级项目的面板末尾加入一个项目及其下级项目的副本
    ''' </summary>
    Friend Shared Function CopyItem(ByVal source As DataRow, ByVal parent As DataRow, ByVal pane As RibbonPaneEnum) As DataRow
        ' AddItem first gives the copy a unique name and an end-of-pane Sort. The next lines copy
        ' every source value and then restore those two, along with the new Parent and Pane.
        Dim row As DataRow = AddItem(parent, pane, CType(source("Type"), RibbonItemTypeEnum))
        ' Name and Sort are saved before the overwrite because ItemArray replaces every column,
        ' these included.
        Dim name As Object = row("Name"), sort As Object = row("Sort")
        ' Both rows belong to the same table, so the ItemArray of one fits the other column for
        ' column.
        row.ItemArray = source.ItemArray
        row("Name") = name : row("Parent") = parent("Name") : row("Pane") = CInt(pane) : row("Sort") = sort
        ' Children of the source are taken from every pane. Each copy goes into the same pane
        ' under the new row, in Sort order.
        For Each child As DataRow In parent.Table.Select("[Parent] = '" & CStr(source("Name")).Replace("'", "''") & "'", "Sort")
            CopyItem(child, row, CType(child("Pane"), RibbonPaneEnum))
        Next
        Return row
    End Function

    ''' <summary>
    ''' 把项目移到另一个上级项目的面板末尾
    ''' </summary>
    Friend Shared Sub MoveItem(ByVal row As DataRow, ByVal parent As DataRow, ByVal pane As RibbonPaneEnum)
        Dim siblings As DataRow() = Children(parent, pane)
        ' Uses the same end-of-pane Sort rule as AddItem. Children keep pointing at the row's
        ' Name, so the whole subtree moves with it.
        row("Sort") = If(siblings.Length = 0, 0, CInt(siblings(siblings.Length - 1)("Sort")) + 1)
        row("Parent") = parent("Name")
        ' No other sibling is renumbered; the old pane keeps a gap where the row was, which MoveBy
        ' closes the next time it runs there.
        row("Pane") = CInt(pane)
    End Sub

    ''' <summary>
    ''' 在同一面板中前移（offset 为 -1）或后移（offset 为 1）一个项目；已在首尾时不动
    ''' </summary>
    Friend Shared Sub MoveBy(ByVal row As DataRow, ByVal offset As Integer)
        ' Example: siblings with Sort 0, 3 and 7, the row at index 1 and offset -1 give the order
        ' row, first, third. These are renumbered 0, 1, 2, so gaps close up.
        Dim siblings As New List(Of DataRow)(row.Table.Select("[Parent] = '" & CStr(row("Parent")).Replace("'", "''") & "' AND Pane = " & CInt(row("Pane")), "Sort"))
        Dim i As Integer = siblings.IndexOf(row)
        ' Moving the first row up or the last row down returns with no Sort changed.
        If i + offset < 0 OrElse i + offset >= siblings.Count Then Exit Sub
        siblings.RemoveAt(i)
        siblings.Insert(i + offset, row)
        For n As Integer = 0 To siblings.Count - 1
            ' Renumbering from 0 writes every sibling's Sort, so one move can change several rows.
            siblings(n)("Sort") = n
        Next
    End Sub

    ''' <summary>
    ''' 删除项目及其所有下级项目
    ''' </summary>
    Friend Shared Sub DeleteItem(ByVal row As DataRow)
        ' Children are deleted first, depth-first, each found by the parent's Name before that row
        ' is marked deleted.
        For Each child As DataRow In row.Table.Select("[Parent] = '" & CStr(row("Name")).Replace("'", "''") & "'")
            DeleteItem(child)
        Next
        ' Delete on a row added since the last AcceptChanges removes it at once. On an older row
        ' it only marks it Deleted, and Select's default view skips it from then on.
        row.Delete()
    End Sub

    ''' <summary>
    ''' 改名：名称在功能区中唯一，为空或已有同名项目时返回 False；下级项目随之改指新名称
    ''' </summary>
    Friend Shared Function Rename(ByVal row As DataRow, ByVal name As String) As Boolean
        ' The row itself counts in Exists, so renaming to its current name returns False.
        If String.IsNullOrEmpty(name) OrElse Exists(row.Table, name) Then Return False
        ' Children are found by the old name, so this must run before the row's Name is changed.
        For Each child As DataRow In row.Table.Select("[Parent] = '" & CStr(row("Name")).Replace("'", "''") & "'")
            child("Parent") = name
        Next
        row("Name") = name
        Return True
    End Function

#End Region

#Region "生成功能区"

    ''' <summary>
    ''' 把设计的功能区加入 ribbon：各功能区及其功能组和项目，应用程序菜单、快速访问工具栏和配置工具栏的项目；
    ''' 各快捷菜单按名称加入 menus。生成的项目以名称为 Name，其 Tag 为设计它的行。
    ''' </summary>
    Friend Sub Build(ByVal ribbon As C1.Win.C1Ribbon.C1Ribbon, ByVal menus As Dictionary(Of String, C1ContextMenu))
        ' Only tabs, and the groups in each tab's Left pane, are walked here; controls inside
        ' groups come from AddItems.
        For Each tabRow As DataRow In Children(_RibbonRow, RibbonPaneEnum.Left)
            ' Sheet builds a fresh sheet from each row, so the control gets the values stored in
            ' the table at build time.
            Dim tabSheet As RibbonTab = CType(Sheet(tabRow), RibbonTab)
            Dim tab As New C1.Win.C1Ribbon.RibbonTab With {.Name = tabSheet.Name, .Text = tabSheet.Text, .ToolTipText = tabSheet.ToolTip, .Enabled = tabSheet.Enabled, .Tag = tabRow}
            ' Tabs are appended in Sort order.
            ribbon.Tabs.Add(tab)
            For Each groupRow As DataRow In Children(tabRow, RibbonPaneEnum.Left)
                Dim groupSheet As RibbonGroup = CType(Sheet(groupRow), RibbonGroup)
                ' Groups take Visible from the sheet, while a tab is only enabled or disabled.
                Dim group As New C1.Win.C1Ribbon.RibbonGroup With {.Name = groupSheet.Name, .Text = groupSheet.Text, .Enabled = groupSheet.Enabled, .Visible = groupSheet.Visible, .Tag = groupRow}
                tab.Groups.Add(group)
                ' Items of each group come from its Left pane only.
                AddItems(group.Items, groupRow, RibbonPaneEnum.Left)
            Next
        Next
        ' All three panes go into the one Items list: Left first, then Right, then Bottom.
        For Each pane As RibbonPaneEnum In {RibbonPaneEnum.Left, RibbonPaneEnum.Right, RibbonPaneEnum.Bottom}
            AddItems(ribbon.ApplicationMenu.Items, _ApplicationMenuRow, pane)
        Next
        ' The toolbar and config bar take only their Left pane; items placed in their other panes
        ' are not built.
        AddItems(ribbon.Qat.Items, _QatRow, RibbonPaneEnum.Left)
        AddItems(ribbon.ConfigToolBar.Items, _ConfigToolBarRow, RibbonPaneEnum.Left)
        For Each menuRow As DataRow In Children(_RibbonRow, RibbonPaneEnum.Right)
            ' Menus are keyed by the design row's Name, which AddItem and Rename keep unique.
            Dim menu As New C1ContextMenu With {.Name = CStr(menuRow("Name")), .Tag = menuRow}
            AddCommands(menu.CommandLinks, menuRow)
            ' Assigning by key replaces an entry with the same name already in menus instead of
            ' throwing.
            menus(menu.Name) = menu
        Next
    End Sub

    ''' <summary>
    ''' 加入上级项目一个面板的各项目；工具栏和状态分组的按钮排在其所在的分组中
    ''' </summary>
    Private Shared Sub AddItems(ByVal items As IList, ByVal parent As DataRow, ByVal pane As RibbonPaneEnum)
        For Each row As DataRow In Children(parent, pane)
            Dim kind As RibbonItemTypeEnum = CType(row("Type"), RibbonItemTypeEnum)
            ' A toolbar or toggle group makes no control; its Left-pane children go straight into
            ' the same list where it stands. Example: Button1, then ToolBar1 holding ButtonA and
            ' ButtonB, then Button2 give Button1, ButtonA, ButtonB, Button2.
            If kind = RibbonItemTypeEnum.ToolBar OrElse kind = RibbonItemTypeEnum.ToggleGroup Then
                AddItems(items, row, RibbonPaneEnum.Left)
                Continue For
            End If
            ' Every other kind in these panes must have a sheet that is a ToolbarButton, or this
            ' cast throws.
            Dim setting As ToolbarButton = CType(Sheet(row), ToolbarButton)
            Dim item As ToolStripItem
            Select Case kind
                Case RibbonItemTypeEnum.Separator
                    item = New C1.Win.C1Ribbon.RibbonSeparator
                ' These five kinds share one RibbonTextBox control.
                Case RibbonItemTypeEnum.TextBox, RibbonItemTypeEnum.ComboBox, RibbonItemTypeEnum.FontComboBox, RibbonItemTypeEnum.DatePicker, RibbonItemTypeEnum.NumericBox
                    item = New C1.Win.C1Ribbon.RibbonTextBox
                Case RibbonItemTypeEnum.Label, RibbonItemTypeEnum.ProgressBar
                    item = New ToolStripLabel
                Case RibbonItemTypeEnum.CheckBox
                    ' Check boxes and toggle buttons both become checkable buttons, starting from
                    ' the sheet's Checked or Pressed value.
                    item = New C1.Win.C1Ribbon.RibbonButton With {.CheckOnClick = True, .Checked = CType(setting, RibbonCheckBox).Checked}
                Case RibbonItemTypeEnum.ToggleButton
                    item = New C1.Win.C1Ribbon.RibbonButton With {.CheckOnClick = True, .Checked = CType(setting, RibbonToggleButton).Pressed}
                Case RibbonItemTypeEnum.Button
                    item = New C1.Win.C1Ribbon.RibbonButton
                Case RibbonItemTypeEnum.SplitButton
                    item = New ToolStripSplitButton
                Case RibbonItemTypeEnum.TableViewList, RibbonItemTypeEnum.SubtotalModeList, RibbonItemTypeEnum.GroupTableList, RibbonItemTypeEnum.CrossTableList
                    item = New ToolStripDropDownButton
                    ' These four lists fill themselves from the current table when opened, through
                    ' SettingList_DropDownOpening.
                    AddHandler CType(item, ToolStripDropDownButton).DropDownOpening, AddressOf SettingList_DropDownOpening
                Case Else
                    ' Any kind not named above becomes a plain drop-down button.
                    item = New ToolStripDropDownButton
            End Select
            ' Text is looked up by descriptor, so a sheet class without a Text property leaves the
            ' control's text unset.
            Dim text As PropertyDescriptor = TypeDescriptor.GetProperties(setting)("Text")
            If text IsNot Nothing Then item.Text = CStr(text.GetValue(setting))
            item.Name = setting.Name
            item.ToolTipText = setting.ToolTip
            ' Only a non-empty image name is looked up, so a blank name leaves the control without
            ' an image.
            If Not String.IsNullOrEmpty(setting.SmallImage) Then item.Image = Globals.Images(setting.SmallImage)
            item.Enabled = setting.Enabled
            item.Visible = setting.Visible
            ' The Tag keeps the design row so handlers such as SettingList_DropDownOpening can
            ' read its Type.
            item.Tag = row
            ' Every drop-down control, the four setting lists included, gets its Left-pane
            ' children here. For those lists, the children are cleared again when the list opens.
            If TypeOf item Is ToolStripDropDownItem Then AddItems(CType(item, ToolStripDropDownItem).DropDownItems, row, RibbonPaneEnum.Left)
            items.Add(item)
        Next
    End Sub

    ''' <summary>
    ''' 视图、小计模式、分组表和交叉表列表：打开时列出当前表保存的该类设置，单击一项即用于当前表
    ''' </summary>
    Private Shared Sub SettingList_DropDownOpening(ByVal sender As Object, ByVal e As EventArgs)
        Dim button As ToolStripDropDownButton = CType(sender, ToolStripDropDownButton)
        Dim current As Table = GlobalProperties.CurrentTable
        ' Cleared on every opening, so entries from a previously current table never linger; with
        ' no current table the list stays empty.
        button.DropDownItems.Clear()
        If current Is Nothing Then Exit Sub
        ' The list kind comes from the design row kept in Tag by AddItems.
        Dim kind As RibbonItemTypeEnum = CType(CType(button.Tag, DataRow)("Type"), RibbonItemTypeEnum)
        Dim rows As DataRow()
        If kind = RibbonItemTypeEnum.TableViewList Then
            ' Views are read from the shared views table with the current table's filter; the
            ' other three kinds come from the extended settings table.
            rows = Table.ViewsTable.Select(current.ViewFilter)
        Else
            ' SubtotalModeList maps to SubtotalMode and GroupTableList to GroupTable; any other
            ' kind reaching here takes CrossTable.
            rows = Table.ExtendSettingsTable.Select(current.ExtendSettingFilter(If(kind = RibbonItemTypeEnum.SubtotalModeList, ExtendTablePropertyTypeEnum.SubtotalMode, If(kind = RibbonItemTypeEnum.GroupTableList, ExtendTablePropertyTypeEnum.GroupTable, ExtendTablePropertyTypeEnum.CrossTable))))
        End If
        For Each row As DataRow In rows
            ' Each click handler captures its own setting row and the table that was current at
            ' opening. A click therefore applies to that table even if another has become current
            ' since.
            Dim setting As DataRow = row
            button.DropDownItems.Add(CStr(row("Name")), Nothing, Sub()
                                                                   Try
                                                                       ' Views go to ApplyView, and the three other kinds
                                                                       ' go to ApplyExtendSetting.
                                                                       If kind = RibbonItemTypeEnum.TableViewList Then current.ApplyView(setting) Else current.ApplyExtendSetting(setting)
                                                                   Catch ex As Exception When TypeOf ex Is ArgumentException OrElse TypeOf ex Is DataException
                                                                       MessageBox.Show(ex.Message)
                                                                   End Try
                                                               End Sub)
        Next
    End Sub

    ''' <summary>
    ''' 加入快捷菜单或子菜单的各菜单项目
    ''' </summary>
    Private Shared Sub AddCommands(ByVal links As C1.Win.C1Command.C1CommandLinks, ByVal parent As DataRow)
        ' Only the Left pane is read for menu commands.
        For Each row As DataRow In Children(parent, RibbonPaneEnum.Left)
            ' Each child must have a ContextCommandItem sheet, or the cast throws; the TypeOf test
            ' below picks out submenus among them.
            Dim setting As ContextCommandItem = CType(Sheet(row), ContextCommandItem)
            Dim command As C1.Win.C1Command.C1Command
            If TypeOf setting Is ContextCommandMenuItem Then
                Dim menu As New C1.Win.C1Command.C1CommandMenu
                ' A submenu's own children are built first, recursing once per nesting level.
                AddCommands(menu.CommandLinks, row)
                command = menu
            Else
                command = New C1.Win.C1Command.C1Command
            End If
            command.Name = setting.Name
            command.Text = setting.Text
            command.ToolTipText = setting.ToolTip
            If Not String.IsNullOrEmpty(setting.Image) Then command.Image = Globals.Images(setting.Image)
            command.Enabled = setting.Enabled
            command.Visible = setting.Visible
            command.Checked = setting.Checked
            command.CheckAutoToggle = setting.CheckAutoToggle
            ' Delimiter comes from the sheet and is set on the link, not on the command.
            links.Add(New C1.Win.C1Command.C1CommandLink With {.Command = command, .Delimiter = setting.Delimiter})
        Next
    End Sub

#End Region

End Class
