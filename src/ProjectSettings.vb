' Holds a project's settings and the event code that users write for it, shaped for editing in a
' property grid. Plain properties cover the interface, window, backup, development, online update
' and folder-watch options. The EventString properties hold code for project loading and saving,
' Excel reports, devices and table events. The standard System.ComponentModel attributes control
' the grid: Category groups entries, DisplayName and Description label them, Browsable(False)
' hides internal values, and Editor puts FolderSelector or CodeEditor in charge of editing a
' value. Friend MethodInfo fields sit alongside the properties for other code in the assembly to
' fill and read; no member of this class reads or writes them.
Imports System.ComponentModel
Imports System.Drawing.Design


#Region "Project"

''' <summary>
''' The class has no access modifier, so it is Friend and visible only inside its assembly.
''' CodeCategory is a custom attribute, and only the code that reads it gives it meaning.
''' </summary>
<CodeCategory("Project")> _
Class ProjectSettings

    ''' <summary>
    ''' This is the backing field for VisualStyle and is assigned only through that property. A new
    ''' instance starts at the enum's zero value.
    ''' </summary>
    Private _visualStyle As VisualStyleEnum
    ''' <summary>
    ''' This Friend flag starts False. No member of this class reads or sets it, so its meaning
    ''' belongs to the classes that use it.
    ''' </summary>
    Friend _editorReadyFlag As Boolean
    ''' <summary>
    ''' A Const is needed because attribute arguments must be compile-time constants; LoadMessage's
    ''' DefaultValue refers to it. The {0} is a composite-format placeholder. String.Format with one
    ''' argument puts that argument in its place, and String.Format with no argument throws
    ''' FormatException.
    ''' </summary>
    Private Const DefaultLoadMessage As String = "正在加载数据表:{0}..."
    ''' <summary>
    ''' LogTip's DefaultValue repeats this text as its own literal instead of naming the constant.
    ''' Changing the text here therefore does not change the default the grid compares against.
    ''' </summary>
    Private Const DefaultLogTip As String = "提示: 初始用户密码为888"
    ''' <summary>
    ''' This field and MouseEnterCellMethod on the next line are two separate fields of the same
    ''' type. Assigning one leaves the other as it was.
    ''' </summary>
    Friend _mouseEnterCellMethod As System.Reflection.MethodInfo
    ''' <summary>
    ''' MethodInfo handles are Friend so other code in the assembly can store reflected methods
    ''' here. Each one starts as Nothing, and calling Invoke through an unset field throws
    ''' NullReferenceException, so a caller must check for Nothing first.
    ''' </summary>
    Friend MouseEnterCellMethod As System.Reflection.MethodInfo
    Friend MouseLeaveCellMethod As System.Reflection.MethodInfo
    ''' <summary>
    ''' The same rule applies to every handler field from here on: the field is Nothing until
    ''' something outside this class assigns it.
    ''' </summary>
    Friend _keyDownHandler As System.Reflection.MethodInfo
    Friend _keyUpHandler As System.Reflection.MethodInfo
    Friend _attachBeforeHandler As System.Reflection.MethodInfo
    Friend _attachOpenHandler As System.Reflection.MethodInfo
    Friend _attachAddHandler As System.Reflection.MethodInfo
    Friend _contextMenuHandler As System.Reflection.MethodInfo
    Friend _scrollHandler As System.Reflection.MethodInfo
    Friend _initHandler As System.Reflection.MethodInfo
    Friend _loadSettingHandler As System.Reflection.MethodInfo
    ''' <summary>
    ''' Setting an EventString property such as StartEdit or AfterEdit does not update any of these
    ''' MethodInfo fields, because those properties are plain auto-properties. Any field that
    ''' depends on the text has to be refreshed by whatever code fills it.
    ''' </summary>
    Friend _startEditHandler As System.Reflection.MethodInfo
    Friend _validateEditHandler As System.Reflection.MethodInfo
    Friend _afterEditHandler As System.Reflection.MethodInfo
    Friend _changeEditHandler As System.Reflection.MethodInfo
    Friend _pressEditHandler As System.Reflection.MethodInfo
    Friend _keyDownEditHandler As System.Reflection.MethodInfo

#Region "ProjectName"
    ''' <summary>
    ''' VisualStyle is written as a full property over _visualStyle instead of an auto-property. The
    ''' accessors do no validation, so an out-of-range number cast to VisualStyleEnum is stored
    ''' unchanged.
    ''' </summary>
    <PropertyOrder(1)> _
    <Category("界面")> _
    <DefaultValue(0)> _
    <DisplayName("界面风格")> _
    Public Property VisualStyle() As VisualStyleEnum
        Get
            Return _visualStyle
        End Get
        Set(ByVal value As VisualStyleEnum)
            ' The setter raises no change notification. Anything already showing the style keeps
            ' its old look until it reads the property again.
            _visualStyle = value
        End Set
    End Property
    ''' <summary>
    ''' DefaultValue(False) matches what a Boolean auto-property starts with, so on a fresh instance
    ''' the grid shows this entry as unchanged. ShowTableCaption below also uses PropertyOrder 2.
    ''' </summary>
    <PropertyOrder(2)> _
    <Category("界面")> _
    <Description("在表标题中是否显示图标。")> _
    <DisplayName("显示图标")> _
    <DefaultValue(False)> _
    Public Property ShowTableIcon() As Boolean

    ''' <summary>
    ''' DefaultValue only tells the grid and designer serializers which value counts as unchanged;
    ''' it does not assign anything. This property therefore starts False, and the grid marks it as
    ''' changed until it is set to True. The same holds for every True default on an auto-property
    ''' in this class.
    ''' </summary>
    <PropertyOrder(2)> _
    <Category("界面")> _
    <Description("是否显示表标题。")> _
    <DefaultValue(True)> _
    <DisplayName("显示标题")> _
    Public Property ShowTableCaption() As Boolean

    ''' <summary>
    ''' PropertyOrder 3 appears here and again on BackupPath, but the two are in different
    ''' categories.
    ''' </summary>
    <PropertyOrder(3)> _
    <Category("界面")> _
    <Description("是否显示快速选择表的下拉按钮。")> _
    <DisplayName("显示快选按钮")> _
    <DefaultValue(True)> _
    Public Property ShowTableList() As Boolean

    ''' <summary>
    ''' This property also has a True default while the instance starts at False. Code that needs
    ''' table dragging on by default has to assign it explicitly.
    ''' </summary>
    <PropertyOrder(4)> _
    <Category("界面")> _
    <Description("是否允许通过鼠标拖动来调整表位置。")> _
    <DefaultValue(True)> _
    <DisplayName("允许调整表位置")> _
    Public Property AllowMoveTable() As Boolean

    ''' <summary>
    ''' The values 2.18 and 2.19 used here and on LoadMessage fall numerically between the 2 and 3
    ''' used by the other 界面 entries.
    ''' </summary>
    <PropertyOrder(2.18)> _
    <Category("界面")> _
    <DefaultValue("提示: 初始用户密码为888")> _
    <DisplayName("登录提示")> _
    Public Property LogTip() As String
#End Region

    ''' <summary>
    ''' The auto-property starts as Nothing, not as DefaultLoadMessage, because DefaultValue assigns
    ''' nothing. Passing Nothing as the format string to String.Format throws ArgumentNullException.
    ''' </summary>
    <PropertyOrder(2.19)> _
    <Category("界面")> _
    <DefaultValue(DefaultLoadMessage)> _
    <DisplayName("加载提示")> _
    Public Property LoadMessage() As String


#Region "Backup"
    ''' <summary>
    ''' System.ComponentModel.Editor is the same attribute that appears elsewhere as just Editor;
    ''' the grid hands editing to FolderSelector. The path starts as Nothing and has no
    ''' DefaultValue.
    ''' </summary>
    <PropertyOrder(3)> _
    <Category("备份")> _
    <DisplayName("备份目录")> _
    <System.ComponentModel.Editor(GetType(FolderSelector), GetType(UITypeEditor))> _
    Public Property BackupPath() As String


    ''' <summary>
    ''' DefaultValue(0) is an Integer while the property is a PeriodEnum. The stored value starts at
    ''' the enum's zero member.
    ''' </summary>
    <PropertyOrder(3.01)> _
    <Category("备份")> _
    <DefaultValue(0)> _
    <DisplayName("备份周期")> _
    Public Property BackPeriod() As PeriodEnum

    ''' <summary>
    ''' The property name is used exactly as spelled; renaming it would change the name the grid
    ''' shows and the name serialization uses.
    ''' </summary>
    <PropertyOrder(3.02)> _
    <Category("备份")> _
    <DefaultValue(True)> _
    <DisplayName("包括附件")> _
    Public Property IncludeAttatchMents() As Boolean


    ''' <summary>
    ''' This Date is hidden from the grid, so only code can set it. Until it is assigned it holds
    ''' Date's default value.
    ''' </summary>
    <Browsable(False)> _
    Public Property LastBackUpdate() As Date

#End Region

#Region ""
    ''' <summary>
    ''' This Boolean starts False, which matches its DefaultValue.
    ''' </summary>
    <PropertyOrder(3.1)> _
    <Category("开发")> _
    <Description("将此属性设为True，将禁止除开发者之外的用户使用开发功能。")> _
    <DefaultValue(False)> _
    <DisplayName("关闭开发功能")> _
    Public Property DisableDevelop() As Boolean


    ''' <summary>
    ''' This setting starts False even though its DefaultValue is True. UpdatePath below also uses
    ''' PropertyOrder 3.2, in another category.
    ''' </summary>
    <PropertyOrder(3.2)> _
    <Category("开发")> _
    <Description("在打开项目的时候，如果某数据源无法链接，是否允许管理员重新设置连接字符串。")> _
    <DefaultValue(True)> _
    <DisplayName("允许设置数据源")> _
    Public Property AllowEditConnection() As Boolean
#End Region

#Region "UpdatePath"
    ''' <summary>
    ''' This path string has no DefaultValue and starts as Nothing. The PublishDate declared just
    ''' after it is a Date with no DefaultValue either.
    ''' </summary>
    <Category("在线升级")> _
    <PropertyOrder(3.2)> _
    <DisplayName("在线升级路径")> _
    Public Property UpdatePath() As String
    '项目发布日期
    <Category("在线升级")> _
    <PropertyOrder(3.4)> _
    <DisplayName("项目发布日期")> _
    Public Property PublishDate() As Date

    ''' <summary>
    ''' This is another True default on an auto-property that starts False.
    ''' </summary>
    <Category("在线升级")> _
    <PropertyOrder(3.5)> _
    <DisplayName("通过互联网升级")> _
    <DefaultValue(True)> _
    Public Property RemoteUpdate() As Boolean
#End Region

#Region "FormSetting"
    ''' <summary>
    ''' 窗口是否最大化
    ''' </summary>
    <Category("窗口")> _
    <PropertyOrder(1)> _
    <Description("是否最大化程序窗口。")> _
    <DisplayName("最大化")> _
    <DefaultValue(True)> _
    Public Property MaxForm() As Boolean

    ''' <summary>
    ''' The description ties this width to the non-maximized window, so it matters only while
    ''' MaxForm is False. Its DefaultValue(0) matches the Integer starting value.
    ''' </summary>
    <Category("窗口")> _
    <PropertyOrder(2)> _
    <Description("程序窗口非最大化时的宽度。")> _
    <DisplayName("宽度")> _
    <DefaultValue(0)> _
    Public Property FormWidth() As Integer

    ''' <summary>
    ''' This is the height counterpart of FormWidth: it starts at 0, has a 0 default and is also
    ''' tied to the non-maximized window.
    ''' </summary>
    <PropertyOrder(3)> _
    <Category("窗口")> _
    <Description("程序窗口非最大化时的高度。")> _
    <DisplayName("高度")> _
    <DefaultValue(0)> _
    Public Property FormHeight() As Integer

    ''' <summary>
    ''' 是否允许最大化
    ''' </summary>
    <PropertyOrder(3.1)> _
    <Category("窗口")> _
    <DisplayName("最大化按钮")> _
    <DefaultValue(True)> _
    Public Property MaximizeBox() As Boolean

    ''' <summary>
    ''' Together with MaximizeBox above, this uses fractional orders 3.1 and 3.2 inside the 窗口
    ''' category.
    ''' </summary>
    <PropertyOrder(3.2)> _
    <Category("窗口")> _
    <DisplayName("最小化按钮")> _
    <DefaultValue(True)> _
    Public Property MinimizeBox() As Boolean

    ''' <summary>
    ''' At order 3.3 this follows the two button settings. It starts False while its DefaultValue is
    ''' True.
    ''' </summary>
    <PropertyOrder(3.3)> _
    <Category("窗口")> _
    <DefaultValue(True)> _
    <DisplayName("允许调整大小")> _
    Public Property AllowResize() As Boolean

#End Region

#Region "参数"
    ''' <summary>
    ''' 文件监视器
    ''' </summary>
    <PropertyOrder(1)> _
    <Category("监视器")> _
    <Description("是否启用文件监视器")> _
    <DisplayName("启用")> _
    <DefaultValue(False)> _
    Public Property FWEnabled() As Boolean

    ''' <summary>
    ''' This is the folder for the watcher, edited through FolderSelector. It starts as Nothing.
    ''' </summary>
    <PropertyOrder(2)> _
    <Category("监视器")> _
    <Description("设置要监视目录的路径")> _
    <DisplayName("路径")> _
    <Editor(GetType(FolderSelector), GetType(UITypeEditor))> _
    Public Property FWPath() As String

    ''' <summary>
    ''' This shares PropertyOrder 3 with FWDelay below. It has no DefaultValue and starts as
    ''' Nothing.
    ''' </summary>
    <PropertyOrder(3)> _
    <Category("监视器")> _
    <Description("设置筛选字符串")> _
    <DisplayName("过滤器")> _
    Public Property FWFilter() As String

    ''' <summary>
    ''' The description gives the unit as milliseconds. DefaultValue(500) does not set the value, so
    ''' a new instance holds 0 until it is assigned.
    ''' </summary>
    <PropertyOrder(3)> _
    <Category("监视器")> _
    <Description("设置延迟触发事件的毫秒数")> _
    <DisplayName("延迟时间")> _
    <DefaultValue(500)> _
    Public Property FWDelay() As Integer



    ''' <summary>
    ''' From here to EncriptUserFunction the values are hidden with Browsable(False), so they can be
    ''' changed only from code and never from the grid.
    ''' </summary>
    <Browsable(False)> _
    Public Property DoogleID() As String
    ''' <summary>
    ''' This is a second hidden string alongside DoogleID; it starts as Nothing.
    ''' </summary>
    <Browsable(False)> _
    Public Property DoogleID2() As String
    ''' <summary>
    ''' This is a hidden string that starts as Nothing. The class inherits nothing, so the name does
    ''' not hide any member.
    ''' </summary>
    <Browsable(False)> _
    Public Property ProductName() As String
    ''' <summary>
    ''' This is a hidden string that starts as Nothing.
    ''' </summary>
    <Browsable(False)> _
    Public Property ProductId() As String
    ''' <summary>
    ''' This is a hidden string that starts as Nothing.
    ''' </summary>
    <Browsable(False)> _
    Public Property ProductIdentify() As String
    ''' <summary>
    ''' ReadOnly auto-property: code outside the class can only read it, and it reads False until
    ''' the class itself assigns it. OnlyForDesigner is a custom attribute read elsewhere.
    ''' </summary>
    <Browsable(False)> _
    <OnlyForDesigner(True)> _
    Public ReadOnly Property HaseDoogle() As Boolean
    '生成程序集时的CRC
    <Browsable(False)> _
    Public Property AsmCrcString() As String

    '生成API程序集时的CRC
    <Browsable(False)> _
    Public Property AsmAPICrcString() As String
    '生成窗体程序集时的CRC
    <Browsable(False)> _
    Public Property AsmFormCrcString() As String

    '生成UI程序集时的CRC
    <Browsable(False)> _
    Public Property AsmRibbonCrcString() As String
    '生成用户函数程序集时的CRC
    <Browsable(False)> _
    Public Property AsmUserFunCrcString() As String

    ''' <summary>
    ''' This is a hidden string that starts as Nothing.
    ''' </summary>
    <Browsable(False)> _
    Public Property MainTableSort() As String
    ''' <summary>
    ''' This hidden flag starts False, the same as its DefaultValue.
    ''' </summary>
    <Browsable(False)> _
    <DefaultValue(False)> _
    Public Property HasUsers() As Boolean

    ''' <summary>
    ''' This hidden flag starts False, the same as its DefaultValue. The name is used exactly as
    ''' spelled.
    ''' </summary>
    <Browsable(False)> _
    <DefaultValue(False)> _
    Public Property EncriptUserFunction() As Boolean

#End Region

#Region "加载"
    ''' <summary>
    ''' Every EventString property from here to the end has the same shape: IsEventProperty(True)
    ''' marks it, CodeEditor edits its value, and helpID carries a code string that this class never
    ''' reads. The load group uses orders 2, 2.1, 3, 3.9, 3.99, 4 and 7.
    ''' </summary>
    <PropertyOrder(2)> _
    <Category("1、加载")> _
    <Description("准备连接外部数据源的时候执行，可以在此修改连接字符串。")> _
    <helpID("0682")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property BeforeConnectOuterDataSource() As EventString

    ''' <summary>
    ''' Order 2.1 places this between BeforeConnectOuterDataSource (2) and BeforeLoadOuterTable (3).
    ''' </summary>
    <PropertyOrder(2.1)> _
    <Category("1、加载")> _
    <Description("准备加载内部数据表的时候执行，可以在此更改加载的字段和条件。")> _
    <helpID("0669")> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <IsEventProperty(True)> _
    Public Property BeforeLoadInnerTable() As EventString


    ''' <summary>
    ''' The described hook is for changing the Select string, while the inner-table hook above is
    ''' for changing fields and conditions.
    ''' </summary>
    <PropertyOrder(3)> _
    <Category("1、加载")> _
    <Description("准备加载外部数据表的时候执行，可以在此修改Select字符串。")> _
    <helpID("0670")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property BeforeLoadOuterTable() As EventString


    ''' <summary>
    ''' The attributes are listed in a different order here than on the neighbouring properties.
    ''' .NET attribute order has no effect, so nothing depends on it.
    ''' </summary>
    <PropertyOrder(3.9)> _
    <Category("1、加载")> _
    <IsEventProperty(True)> _
    <Description("数据已经加载，DataTable已经生成，即将生成Table和窗口的时候执行，通常在此添加全局变量，以及针对DataTable的初始化设置。")> _
    <helpID("1278")> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property Initialize() As EventString

    ''' <summary>
    ''' AfterOpenProject is declared before BeforeOpenProject, but its order 4 is higher than that
    ''' property's 3.99.
    ''' </summary>
    <PropertyOrder(4)> _
    <Category("1、加载")> _
    <Description("项目已经完全打开后执行，此时DataTable、Table和窗口都已经生成。")> _
    <helpID("0666")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property AfterOpenProject() As EventString

    ''' <summary>
    ''' Order 3.99 falls between Initialize (3.9) and AfterOpenProject (4).
    ''' </summary>
    <PropertyOrder(3.99)> _
    <Category("1、加载")> _
    <IsEventProperty(True)> _
    <Description("在打开项目之前执行，可以在此进行一些环境上的判断，决定是否打开项目。")> _
    <helpID("1615")> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property BeforeOpenProject() As EventString

    ''' <summary>
    ''' The description says this also runs after each user switch, so its code can run several
    ''' times in one session.
    ''' </summary>
    <PropertyOrder(7)> _
    <Category("1、加载")> _
    <IsEventProperty(True)> _
    <Description("打开系统或者切换用户之后执行，可以在此针对用户进行权限方面的设置。")> _
    <helpID("1323")> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property LoadUserSetting() As EventString

#End Region

#Region "切换表"
    ''' <summary>
    ''' The Changing/Changed pair uses 4.9 and 5. The leading 1、 and 2、 on category names make an
    ''' alphabetical sort put load before switch.
    ''' </summary>
    <PropertyOrder(4.9)> _
    <Category("2、切换")> _
    <IsEventProperty(True)> _
    <Description("选择不同主表前执行。")> _
    <helpID("1612")> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property MainTableChanging() As EventString


    ''' <summary>
    ''' Order 5 places this directly after MainTableChanging (4.9).
    ''' </summary>
    <PropertyOrder(5)> _
    <Category("2、切换")> _
    <IsEventProperty(True)> _
    <Description("选择不同主表后执行。")> _
    <helpID("0663")> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property MainTableChanged() As EventString

    ''' <summary>
    ''' This covers any table becoming current, while the MainTable pair covers only the main table.
    ''' </summary>
    <PropertyOrder(6)> _
    <Category("2、切换")> _
    <IsEventProperty(True)> _
    <Description("选择不同表后执行。")> _
    <helpID("0664")> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property CurrentTableChanged() As EventString


#End Region

#Region "Excel"
    ''' <summary>
    ''' The Excel report hooks use orders 100 through 106, one per property, in declaration order.
    ''' </summary>
    <PropertyOrder(100)> _
    <Category("Excel报表")> _
    <Description("生成报表之前执行。")> _
    <IsEventProperty(True)> _
    <helpID("1954")> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property BeforeBuild() As EventString

    ''' <summary>
    ''' Order 101 pairs this with BeforeBuild (100).
    ''' </summary>
    <PropertyOrder(101)> _
    <Category("Excel报表")> _
    <Description("生成报表之后执行。")> _
    <IsEventProperty(True)> _
    <helpID("1960")> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property AfterBuild() As EventString


    ''' <summary>
    ''' This is order 102, for each detail section.
    ''' </summary>
    <PropertyOrder(102)> _
    <Category("Excel报表")> _
    <Description("生成某个细节区之前执行。")> _
    <IsEventProperty(True)> _
    <helpID("1955")> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property BuildDetail() As EventString


    ''' <summary>
    ''' This is order 103, for page headers.
    ''' </summary>
    <PropertyOrder(103)> _
    <Category("Excel报表")> _
    <Description("生成某个页首之前执行。")> _
    <IsEventProperty(True)> _
    <helpID("1956")> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property BuildPageHeader() As EventString


    ''' <summary>
    ''' This is order 104, for page footers.
    ''' </summary>
    <PropertyOrder(104)> _
    <Category("Excel报表")> _
    <Description("生成某个页尾之前执行。")> _
    <IsEventProperty(True)> _
    <helpID("1957")> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property BuildPageFooter() As EventString

    ''' <summary>
    ''' This is order 105, for group headers.
    ''' </summary>
    <PropertyOrder(105)> _
    <Category("Excel报表")> _
    <Description("生成某个分组头之前执行。")> _
    <IsEventProperty(True)> _
    <helpID("1958")> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property BuildGroupHeader() As EventString

    ''' <summary>
    ''' This is order 106, for group footers, and it ends the Excel group.
    ''' </summary>
    <PropertyOrder(106)> _
    <Category("Excel报表")> _
    <Description("生成某个分组尾之前执行。")> _
    <IsEventProperty(True)> _
    <helpID("1959")> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property BuildGroupFooter() As EventString

#End Region

#Region "保存工程"
    ''' <summary>
    ''' AfterSaveProject is declared first with order 6, and BeforeSaveProject follows with 6.1, so
    ''' by number the after hook comes first.
    ''' </summary>
    <PropertyOrder(6)> _
    <Category("3、保存")> _
    <Description("保存项目之后执行。")> _
    <IsEventProperty(True)> _
    <helpID("0667")> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property AfterSaveProject() As EventString
    ''' <summary>
    ''' This is order 6.1 and pairs with AfterSaveProject.
    ''' </summary>
    <PropertyOrder(6.1)> _
    <Category("3、保存")> _
    <Description("保存项目之前执行。")> _
    <IsEventProperty(True)> _
    <helpID("2393")> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property BeforeSaveProject() As EventString

#End Region

#Region "关闭项目"
    ''' <summary>
    ''' The description says this runs whenever the system is idle, so its code can run many times.
    ''' </summary>
    <PropertyOrder(4)> _
    <Category("4、其他")> _
    <Description("系统空闲的时候执行。")> _
    <IsEventProperty(True)> _
    <helpID("0665")> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property SystemIdle() As EventString

    ''' <summary>
    ''' This is order 5 in the 其他 category.
    ''' </summary>
    <PropertyOrder(5)> _
    <Category("4、其他")> _
    <Description("Var变量的值发生变化后执行。")> _
    <IsEventProperty(True)> _
    <helpID("1497")> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property GlobalVariableChanged() As EventString

    ''' <summary>
    ''' This is order 7 in the same category.
    ''' </summary>
    <PropertyOrder(7)> _
    <Category("4、其他")> _
    <Description("关闭项目之前执行。")> _
    <IsEventProperty(True)> _
    <helpID("0668")> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property BeforeCloseProject() As EventString

    ''' <summary>
    ''' This is order 8 and closes the 其他 category.
    ''' </summary>
    <PropertyOrder(8)> _
    <Category("4、其他")> _
    <Description("显示错误信息前执行")> _
    <IsEventProperty(True)> _
    <helpID("2655")> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property BeforeShowErrorMessage() As EventString


#End Region

#Region "监视器"
    ''' <summary>
    ''' This property, FileDeleted and FileChanged share the 监视器 category with the FW settings. All
    ''' three hooks have PropertyOrder 1, the same as FWEnabled, and all three use helpID "1963".
    ''' </summary>
    <PropertyOrder(1)> _
    <Category("监视器")> _
    <Description("创建文件后触发。")> _
    <IsEventProperty(True)> _
    <helpID("1963")> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property FileCreated() As EventString

    ''' <summary>
    ''' A property grid lists only public properties, so this Friend read-only Boolean stays out of
    ''' the grid without Browsable(False). Other code reads it, and it stays False until the class
    ''' assigns it.
    ''' </summary>
    Friend ReadOnly Property addWater() As Boolean

    ''' <summary>
    ''' This has the same order and helpID as FileCreated.
    ''' </summary>
    <PropertyOrder(1)> _
    <Category("监视器")> _
    <Description("删除文件后触发。")> _
    <IsEventProperty(True)> _
    <helpID("1963")> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property FileDeleted() As EventString

    ''' <summary>
    ''' This is the third file-watcher hook at order 1.
    ''' </summary>
    <PropertyOrder(1)> _
    <Category("监视器")> _
    <Description("文件更改后触发。")> _
    <IsEventProperty(True)> _
    <helpID("1963")> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property FileChanged() As EventString
#End Region

#Region "串口"
    ''' <summary>
    ''' The category prefix 3、 is also used by 3、保存, so the number alone does not tell the two
    ''' groups apart.
    ''' </summary>
    <PropertyOrder(1)> _
    <Category("3、串口")> _
    <Description("串口接收到数据后触发。")> _
    <IsEventProperty(True)> _
    <helpID("1967")> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property DataReceived() As EventString
#End Region

#Region "短信猫"
    ''' <summary>
    ''' Order 0 places this first among the modem hooks. The 1、 prefix is also used by 1、加载.
    ''' </summary>
    <PropertyOrder(0)> _
    <Category("1、短信猫")> _
    <Description("异步打开短信猫后触发。")> _
    <IsEventProperty(True)> _
    <helpID("2429")> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property ConnectModemResult() As EventString


    ''' <summary>
    ''' This is order 1.
    ''' </summary>
    <PropertyOrder(1)> _
    <Category("1、短信猫")> _
    <Description("收到短信后触发。")> _
    <IsEventProperty(True)> _
    <helpID("2430")> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property NewMessage() As EventString

    ''' <summary>
    ''' Order 1.1 places this after NewMessage.
    ''' </summary>
    <PropertyOrder(1.1)> _
    <Category("1、短信猫")> _
    <Description("异步发送短信后触发。")> _
    <IsEventProperty(True)> _
    <helpID("2431")> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property SentMsgStatus() As EventString


    ''' <summary>
    ''' This property, SimCardNoMemory and SimCardNoMoney all use PropertyOrder 2.
    ''' </summary>
    <PropertyOrder(2)> _
    <Category("1、短信猫")> _
    <Description("收到新来电触发。")> _
    <IsEventProperty(True)> _
    <helpID("2432")> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property ReceivedCall() As EventString

    ''' <summary>
    ''' This has the same order as ReceivedCall.
    ''' </summary>
    <PropertyOrder(2)> _
    <Category("1、短信猫")> _
    <Description("SIM卡已满后通知。")> _
    <IsEventProperty(True)> _
    <helpID("2433")> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property SimCardNoMemory() As EventString

    ''' <summary>
    ''' This has the same order as ReceivedCall.
    ''' </summary>
    <PropertyOrder(2)> _
    <Category("1、短信猫")> _
    <Description("SIM卡欠费后通知。")> _
    <IsEventProperty(True)> _
    <helpID("2434")> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property SimCardNoMoney() As EventString
#End Region


#Region "指纹"
    ''' <summary>
    ''' This is the only hook in its category.
    ''' </summary>
    <PropertyOrder(2)> _
    <Category("2、指纹采集器")> _
    <Description("获取指纹特征后执行。")> _
    <IsEventProperty(True)> _
    <helpID("2074")> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property FingerCapture() As EventString
#End Region

#Region "程序"

    ''' <summary>
    ''' This hidden Integer starts at 0; no member of this class interprets it.
    ''' </summary>
    <Browsable(False)> _
    Public Property EventExec() As Integer


#Region "编辑"
    ''' <summary>
    ''' The table-event categories use letter prefixes A. through O. The edit orders 1, 2, 2.1, 3
    ''' and 4 follow the sequence the descriptions give: prepare, start, set up the editor,
    ''' validate, then after edit.
    ''' </summary>
    <PropertyOrder(1)> _
    <Category("A.编辑")> _
    <Description("进入单元格，准备编辑的时候执行。")> _
    <helpID("0605")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property PrepareEdit() As EventString

    ''' <summary>
    ''' Order 2 follows PrepareEdit (1).
    ''' </summary>
    <PropertyOrder(2)> _
    <Category("A.编辑")> _
    <Description("真正有了编辑单元格动作的时候执行，例如用户通过键盘输入内容，或者用鼠标单击了下拉按钮。")> _
    <helpID("0615")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property StartEdit() As EventString

    ''' <summary>
    ''' Browsable(False) hides this hook from the grid even though it has IsEventProperty and
    ''' CodeEditor like the visible ones. It is also the only edit hook without a helpID.
    ''' </summary>
    <Browsable(False)> _
    <Category("A.编辑")> _
    <PropertyOrder(2.1)> _
    <Description("单元格真正进入编辑状态之前执行，此时编辑框(Editor)已经初始化，可以设置其属性。")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property SetupEditor() As EventString


    ''' <summary>
    ''' Order 3 puts validation after the editor setup (2.1).
    ''' </summary>
    <PropertyOrder(3)> _
    <Category("A.编辑")> _
    <Description("结束编辑单元格前执行，通常用于验证输入的内容。")> _
    <helpID("0617")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property ValidateEdit() As EventString


    ''' <summary>
    ''' Order 4 follows ValidateEdit (3).
    ''' </summary>
    <PropertyOrder(4)> _
    <Category("A.编辑")> _
    <Description("结束编辑单元格后执行，通常用于执行一些特定的操作和计算。")> _
    <helpID("0616")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property AfterEdit() As EventString

    ''' <summary>
    ''' The editor-level hooks use orders 4.1 to 4.5, all after AfterEdit.
    ''' </summary>
    <PropertyOrder(4.1)> _
    <Category("A.编辑")> _
    <Description("编辑框中内容发生变化时执行。")> _
    <helpID("0619")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property ChangeEdit() As EventString

    ''' <summary>
    ''' This is order 4.2.
    ''' </summary>
    <PropertyOrder(4.2)> _
    <Category("A.编辑")> _
    <Description("在编辑框(Editor)输入一字符键时执行。")> _
    <helpID("0620")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property KeyPressEdit() As EventString

    ''' <summary>
    ''' This is order 4.3.
    ''' </summary>
    <PropertyOrder(4.3)> _
    <Category("A.编辑")> _
    <Description("在编辑状态时，按下一按键时执行。")> _
    <helpID("0622")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property KeyDownEdit() As EventString

    ''' <summary>
    ''' This is order 4.4.
    ''' </summary>
    <PropertyOrder(4.4)> _
    <Category("A.编辑")> _
    <Description("在编辑状态时，松开一按键时执行。")> _
    <helpID("0623")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property KeyUpEdit() As EventString

    ''' <summary>
    ''' This is order 4.5 and the last hook in the edit category.
    ''' </summary>
    <PropertyOrder(4.5)> _
    <Category("A.编辑")> _
    <Description("单击单元格按钮后执行。")> _
    <helpID("0642")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property CellButtonClick() As EventString

#End Region

#Region "数据变化"
    ''' <summary>
    ''' Without DisplayName the grid shows the property name anyway, so this attribute gives the
    ''' same label.
    ''' </summary>
    <PropertyOrder(5)> _
    <Category("B.数据")> _
    <Description("某一列的内容变化前执行，通常用户验证该列内容。")> _
    <helpID("0624")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <DisplayName("DataColChanging")> _
    Public Property DataColChanging() As EventString

    ''' <summary>
    ''' DisplayName here also matches the property name.
    ''' </summary>
    <PropertyOrder(6)> _
    <Category("B.数据")> _
    <Description("某一列的内容变化后执行，通常用于执行一些特定的操作和计算。")> _
    <helpID("0625")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <DisplayName("DataColChanged")> _
    Public Property DataColChanged() As EventString


    ''' <summary>
    ''' Order 6.1 follows DataColChanged (6).
    ''' </summary>
    <PropertyOrder(6.1)> _
    <Category("B.数据")> _
    <Description("保存某一行之前执行，通常用于对数据进行保存前的验证！。")> _
    <helpID("0628")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property BeforeSaveDataRow() As EventString

#End Region

#Region "增加行"
    ''' <summary>
    ''' The add-row hooks use 8.1, 9 and 10, the order before, adding and added.
    ''' </summary>
    <PropertyOrder(8.1)> _
    <Category("C.增加行")> _
    <Description("增加行之前执行。")> _
    <helpID("0629")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property BeforeAddDataRow() As EventString

    ''' <summary>
    ''' Per the description, the row is not yet part of the DataTable at this point.
    ''' </summary>
    <PropertyOrder(9)> _
    <Category("C.增加行")> _
    <Description("增加一行时执行，此时DataRow还处于孤立状态，并未真正增加到DataTable中。")> _
    <helpID("0630")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property DataRowAdding() As EventString

    ''' <summary>
    ''' Per the description, the row is already in the DataTable when this runs.
    ''' </summary>
    <PropertyOrder(10)> _
    <Category("C.增加行")> _
    <Description("增加一行后执行，此时DataRow已经真正增加到DataTable中。")> _
    <helpID("0631")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property DataRowAdded() As EventString

#End Region

#Region "删除行"
    ''' <summary>
    ''' The delete hooks use 10.1, 11 and 12, directly after the add hooks' 10.
    ''' </summary>
    <PropertyOrder(10.1)> _
    <Category("D.删除行")> _
    <Description("删除行之前执行。")> _
    <helpID("0632")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property BeforeDeleteDataRow() As EventString

    ''' <summary>
    ''' This is order 11.
    ''' </summary>
    <PropertyOrder(11)> _
    <Category("D.删除行")> _
    <Description("删除某一行时执行。")> _
    <helpID("0633")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property DataRowDeleting() As EventString

    ''' <summary>
    ''' This is order 12.
    ''' </summary>
    <PropertyOrder(12)> _
    <Category("D.删除行")> _
    <Description("删除某一行之后执行。")> _
    <helpID("0634")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property DataRowDeleted() As EventString

#End Region

#Region "行锁定"
    ''' <summary>
    ''' The lock hooks use orders 13 to 16, with each Before numbered just under its After.
    ''' </summary>
    <PropertyOrder(13)> _
    <Category("E.锁定行")> _
    <Description("锁定行之前执行。")> _
    <helpID("0635")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property BeforeLockDataRow() As EventString

    ''' <summary>
    ''' This is order 14.
    ''' </summary>
    <PropertyOrder(14)> _
    <Category("E.锁定行")> _
    <Description("锁定行之后执行。")> _
    <helpID("0636")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property AfterLockDataRow() As EventString

    ''' <summary>
    ''' This is order 15.
    ''' </summary>
    <PropertyOrder(15)> _
    <Category("E.锁定行")> _
    <Description("取消锁定行之前执行。")> _
    <helpID("0637")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property BeforeUnlockDataRow() As EventString

    ''' <summary>
    ''' This is order 16.
    ''' </summary>
    <PropertyOrder(16)> _
    <Category("E.锁定行")> _
    <Description("取消锁定行之后执行。")> _
    <helpID("0638")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property AfterUnlockDataRow() As EventString

#End Region

#Region "选择单元格等"

    ''' <summary>
    ''' These orders 14 to 17.1 repeat numbers used by the lock hooks, in another category.
    ''' </summary>
    <PropertyOrder(14)> _
    <Category("F.选择")> _
    <Description("选择不同记录后执行，也就是Current属性发生变化后执行。")> _
    <helpID("0641")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property CurrentChanged() As EventString

    ''' <summary>
    ''' Per the descriptions, this follows Position while CurrentChanged follows Current.
    ''' </summary>
    <PropertyOrder(15)> _
    <Category("F.选择")> _
    <Description("选择不同行后执行，也就是Position属性发生变化后执行")> _
    <helpID("0640")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property PositionChanged() As EventString

    ''' <summary>
    ''' The Before/After selection pairs use 16 and 16.1, then 17 and 17.1.
    ''' </summary>
    <PropertyOrder(16)> _
    <Category("F.选择")> _
    <Description("选择不同的单元格前执行，也就是表的RowSel、ColSel属性发生变化前执行。")> _
    <helpID("0644")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property BeforeSelChange() As EventString

    ''' <summary>
    ''' This is order 16.1.
    ''' </summary>
    <PropertyOrder(16.1)> _
    <Category("F.选择")> _
    <Description("选择不同的单元格后执行，也就是表的RowSel、ColSel属性发生变化后执行。")> _
    <helpID("0645")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property AfterSelChange() As EventString

    ''' <summary>
    ''' This is order 17.
    ''' </summary>
    <PropertyOrder(17)> _
    <Category("F.选择")> _
    <Description("选择不同的区域前执行，也就是表的TopRow、LeftCol、BottomRow、RightCol等属性发生变化前执行。")> _
    <helpID("0646")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property BeforeSelRangeChange() As EventString

    ''' <summary>
    ''' This is order 17.1.
    ''' </summary>
    <PropertyOrder(17.1)> _
    <Category("F.选择")> _
    <Description("选择不同的区域后执行，也就是表的TopRow、LeftCol、BottomRow、RightCol等属性发生变化后执行。")> _
    <helpID("0647")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property AfterSelRangeChange() As EventString
#End Region

#Region "检查行"

    ''' <summary>
    ''' The check-row pair uses orders 19 and 19.1.
    ''' </summary>
    <PropertyOrder(19)> _
    <Category("G.复选")> _
    <Description("修改行复选框状态前执行。")> _
    <helpID("1639")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property BeforeCheckRow() As EventString

    ''' <summary>
    ''' This is order 19.1.
    ''' </summary>
    <PropertyOrder(19.1)> _
    <Category("G.复选")> _
    <Description("修改行复选框状态后执行。")> _
    <helpID("1640")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property AfterCheckRow() As EventString


#End Region

#Region "调整行列"

    ''' <summary>
    ''' AfterMoveRow is declared before BeforeMoveRow, but its order 18 is above that hook's 17.9.
    ''' </summary>
    <PropertyOrder(18)> _
    <Category("H.调整")> _
    <Description("移动行后执行。")> _
    <helpID("1847")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property AfterMoveRow() As EventString

    ''' <summary>
    ''' Order 17.9 places this just under AfterMoveRow's 18.
    ''' </summary>
    <PropertyOrder(17.9)> _
    <Category("H.调整")> _
    <Description("移动行前执行。")> _
    <helpID("2271")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property BeforeMoveRow() As EventString

    ''' <summary>
    ''' The drag, freeze and resize hooks use orders 19 through 26 in Before/After pairs.
    ''' </summary>
    <PropertyOrder(19)> _
    <Category("H.调整")> _
    <Description("拖动列之前发生。")> _
    <helpID("0648")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property BeforeDragColumn() As EventString

    ''' <summary>
    ''' This is order 20.
    ''' </summary>
    <PropertyOrder(20)> _
    <Category("H.调整")> _
    <Description("拖动列之后发生。")> _
    <helpID("0649")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property AfterDragColumn() As EventString

    ''' <summary>
    ''' This is order 21.
    ''' </summary>
    <PropertyOrder(21)> _
    <Category("H.调整")> _
    <Description("调整冻结区之前发生。")> _
    <helpID("0650")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property BeforeFreezeColumn() As EventString

    ''' <summary>
    ''' This is order 22.
    ''' </summary>
    <PropertyOrder(22)> _
    <Category("H.调整")> _
    <Description("调整冻结区之后发生。")> _
    <helpID("0651")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property AfterFreezeColumn() As EventString

    ''' <summary>
    ''' This is order 23.
    ''' </summary>
    <PropertyOrder(23)> _
    <Category("H.调整")> _
    <Description("调整列宽之前发生。")> _
    <helpID("0652")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property BeforeResizeColumn() As EventString

    ''' <summary>
    ''' This is order 24.
    ''' </summary>
    <PropertyOrder(24)> _
    <Category("H.调整")> _
    <Description("调整列宽之后发生。")> _
    <helpID("0653")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property AfterResizeColumn() As EventString

    ''' <summary>
    ''' This is order 25.
    ''' </summary>
    <PropertyOrder(25)> _
    <Category("H.调整")> _
    <Description("调整行高之前发生。")> _
    <helpID("0654")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property BeforeResizeRow() As EventString

    ''' <summary>
    ''' This is order 26.
    ''' </summary>
    <PropertyOrder(26)> _
    <Category("H.调整")> _
    <Description("调整行高之后发生。")> _
    <helpID("0655")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property AfterResizeRow() As EventString

#End Region

#Region "绘制"
    ''' <summary>
    ''' Per the description, this runs for every cell drawn, so slow code here slows every repaint.
    ''' </summary>
    <PropertyOrder(28)> _
    <Category("I.绘制")> _
    <Description("绘制某一单元格的时候执行，该事件执行非常频繁，对性能影响极大，代码必需简洁高效,不能有耗时的计算和操作。")> _
    <helpID("0656")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property DrawCell() As EventString

    ''' <summary>
    ''' This is order 28.1.
    ''' </summary>
    <PropertyOrder(28.1)> _
    <Category("I.绘制")> _
    <Description("绘制某一行之前执行，通常用于动态设置行高。")> _
    <helpID("1952")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property BeforeDrawRow() As EventString


#End Region

#Region "加载数据"
    ''' <summary>
    ''' The reload pair uses orders 29 and 30.
    ''' </summary>
    <PropertyOrder(29)> _
    <Category("J.加载")> _
    <Description("重新加载数据之前执行。")> _
    <helpID("2057")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property BeforeLoad() As EventString

    ''' <summary>
    ''' This is order 30.
    ''' </summary>
    <PropertyOrder(30)> _
    <Category("J.加载")> _
    <Description("重新加载数据之后执行。")> _
    <helpID("2058")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property AfterLoad() As EventString
#End Region

#Region "筛选"
    ''' <summary>
    ''' The filter pair uses orders 31 and 32.
    ''' </summary>
    <PropertyOrder(31)> _
    <Category("K.筛选")> _
    <Description("筛选数据之前执行。")> _
    <helpID("2059")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property BeforeFilter() As EventString

    ''' <summary>
    ''' This is order 32.
    ''' </summary>
    <PropertyOrder(32)> _
    <Category("K.筛选")> _
    <Description("筛选数据之后执行。")> _
    <helpID("2060")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property AfterFilter() As EventString

#End Region

#Region "排序"
    ''' <summary>
    ''' The sort pair uses orders 33 and 34.
    ''' </summary>
    <PropertyOrder(33)> _
    <Category("L.排序")> _
    <Description("数据排序之前执行。")> _
    <helpID("2061")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property BeforeSort() As EventString

    ''' <summary>
    ''' This is order 34.
    ''' </summary>
    <PropertyOrder(34)> _
    <Category("L.排序")> _
    <Description("数据排序之后执行。")> _
    <helpID("2062")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property AfterSort() As EventString

#End Region

#Region "鼠标键盘"
    ''' <summary>
    ''' DoubleClick and Click both use order 37.
    ''' </summary>
    <PropertyOrder(37)> _
    <Category("M.鼠标与键盘")> _
    <Description("双击单元格后执行。")> _
    <helpID("1499")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property DoubleClick() As EventString

    ''' <summary>
    ''' This has the same order as DoubleClick.
    ''' </summary>
    <PropertyOrder(37)> _
    <Category("M.鼠标与键盘")> _
    <Description("单击单元格后执行。")> _
    <helpID("")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property Click() As EventString

    ''' <summary>
    ''' Assigning this code text does not change the MouseEnterCellMethod or _mouseEnterCellMethod
    ''' fields.
    ''' </summary>
    <PropertyOrder(37.5)> _
    <Category("M.鼠标与键盘")> _
    <Description("鼠标进入某个单元格的时候执行。")> _
    <helpID("2678")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property MouseEnterCell() As EventString

    ''' <summary>
    ''' Assigning this code text does not change MouseLeaveCellMethod either.
    ''' </summary>
    <PropertyOrder(37.5)> _
    <Category("M.鼠标与键盘")> _
    <Description("鼠标离开某个单元格的时候执行。")> _
    <helpID("2679")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property MouseLeaveCell() As EventString


    ''' <summary>
    ''' Setting this leaves _keyDownHandler as it was; the fields are kept separately.
    ''' </summary>
    <PropertyOrder(38)> _
    <Category("M.鼠标与键盘")> _
    <Description("压下按键时执行")> _
    <helpID("1642")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property KeyDown() As EventString

    ''' <summary>
    ''' This is order 39.
    ''' </summary>
    <PropertyOrder(39)> _
    <Category("M.鼠标与键盘")> _
    <Description("松开按键执行")> _
    <helpID("1643")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property KeyUp() As EventString

#End Region

#Region "附件"
    ''' <summary>
    ''' The attachment hooks use orders 35, 35.1 and 35.2. BeforeAddFile, declared last, has the
    ''' lowest.
    ''' </summary>
    <PropertyOrder(35.1)> _
    <Category("N.附件")> _
    <Description("向图片列或文件列添加文件的时候执行。")> _
    <helpID("2210")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property BeforeAttachFile() As EventString

    ''' <summary>
    ''' This is order 35.2.
    ''' </summary>
    <PropertyOrder(35.2)> _
    <Category("N.附件")> _
    <Description("打开附件文件或者图片的时候执行")> _
    <helpID("2637")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property BeforeOpenFile() As EventString

    ''' <summary>
    ''' Order 35 places this before the other two attachment hooks.
    ''' </summary>
    <PropertyOrder(35)> _
    <Category("N.附件")> _
    <Description("添加附件文件或者图片的时候执行")> _
    <helpID("2638")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property BeforeAddFile() As EventString

#End Region

#Region "杂项"
    ''' <summary>
    ''' This is order 36.
    ''' </summary>
    <PropertyOrder(36)> _
    <Category("O.杂项")> _
    <Description("显示快捷菜单之前执行，可以在此禁止显示快捷菜单，或更改要显示的快捷菜单。")> _
    <helpID("0662")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property BeforeShowContextMenu() As EventString

    ''' <summary>
    ''' Order 40 is the highest among the table hooks.
    ''' </summary>
    <PropertyOrder(40)> _
    <Category("O.杂项")> _
    <Description("滚动表格后执行")> _
    <helpID("2357")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property AfterScroll() As EventString
#End Region

#End Region


End Class

#End Region
