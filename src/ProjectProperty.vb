' Holds one project's configuration as properties annotated for a property-grid editor. It covers
' interface, backup, development, window and file-monitor settings, then a long run of EventString
' slots whose Editor attribute names CodeEditor, grouped by Category into loading, switching,
' saving, device, report and table-event sections. Values arrive only through property setters,
' most of them write-only, and each setter just assigns its private field, so the class keeps
' state without reacting to it. The Friend MethodInfo fields and the AsmFileChanged flag are open
' to the rest of the assembly and carry no grid attributes. The shared constructor calls
' Evvivia_core.Startup once, before the first instance is built. Option Compare Text makes string
' comparisons in this file case-insensitive, so "abc" = "ABC" is True.
Option Compare Text
Imports System.ComponentModel, System.Drawing.Design

''' <summary>
''' Friend restricts the class to this assembly, so its Public members are reachable only from
''' inside the assembly or through reflection. Category, DisplayName, Description, DefaultValue,
''' Browsable and Editor come from System.ComponentModel. TypeDescriptor reads them to group, label,
''' describe, compare against a default, hide and choose an editor for each property.
''' </summary>
<CodeCategory("Project")> _
Friend Class ProjectProperty
#Region "界面"

    ''' <summary>
    ''' Holds whatever MainTableSort last received. It is declared here, far from that property, and
    ''' stays Nothing until the setter runs.
    ''' </summary>
    Private _mainTableSort As String
    ''' <summary>
    ''' Backing store for HasUsers; a Boolean field starts False, which already equals that
    ''' property's DefaultValue(False).
    ''' </summary>
    Private _hasUsers As Boolean
    ''' <summary>
    ''' This is the only property in the class with a getter and no setter, so a grid lists it as
    ''' read-only. Within this class _visualStyle is never assigned, so the getter returns the enum
    ''' value 0, the same number DefaultValue(0) declares.
    ''' </summary>
    <PropertyOrder(1), DefaultValue(0), DisplayName("界面风格"), Category("界面")> _
    Public ReadOnly Property VisualStyle() As VisualStyleEnum
        Get
            Return _visualStyle
        End Get
    End Property
    ''' <summary>
    ''' An enum field starts at numeric 0 whether or not VisualStyleEnum declares a member with that
    ''' value.
    ''' </summary>
    Private _visualStyle As VisualStyleEnum
    ''' <summary>
    ''' This Boolean is separate from _showTableIcon. The ShowTableIcon setter writes
    ''' _showTableIcon, not this field, so the two can hold different values.
    ''' </summary>
    Private _showIcon As Boolean

    ''' <summary>
    ''' Write-only: a caller can store the flag but cannot read it back through the property; only
    ''' code inside the class can read _showTableIcon. DefaultValue(False) agrees with the field's
    ''' initial False.
    ''' </summary>
    <Category("界面"), PropertyOrder(2), DefaultValue(False), DisplayName("显示图标"), Description("在表标题中是否显示图标。")> _
    Public WriteOnly Property ShowTableIcon() As Boolean
        Set(ByVal value As Boolean)
            _showTableIcon = value
        End Set
    End Property
    Private _showTableIcon As Boolean

    ''' <summary>
    ''' DefaultValue(True) is metadata for designers and serializers; it initializes nothing. A new
    ''' instance therefore holds False in _showTableCaption until this setter runs with True.
    ''' </summary>
    <Category("界面"), PropertyOrder(2), DefaultValue(True), DisplayName("显示标题"), Description("是否显示表标题。")> _
    Public WriteOnly Property ShowTableCaption() As Boolean
        Set(ByVal value As Boolean)
            _showTableCaption = value
        End Set
    End Property
    Private _showTableCaption As Boolean

    ''' <summary>
    ''' Same arrangement as ShowTableCaption: DefaultValue(True) is declared, yet _showTableList
    ''' starts False until assigned.
    ''' </summary>
    <PropertyOrder(3), Category("界面"), DefaultValue(True), DisplayName("显示快选按钮"), Description("是否显示快速选择表的下拉按钮。")> _
    Public WriteOnly Property ShowTableList() As Boolean
        Set(ByVal value As Boolean)
            _showTableList = value
        End Set
    End Property
    Private _showTableList As Boolean

    ''' <summary>
    ''' Like every setter in this class, it only assigns: no event is raised and no other field
    ''' changes. Code that must react to a new value has to do that itself after setting it.
    ''' </summary>
    <DefaultValue(True), Category("界面"), PropertyOrder(4), DisplayName("允许调整表位置"), Description("是否允许通过鼠标拖动来调整表位置。")> _
    Public WriteOnly Property AllowMoveTable() As Boolean
        Set(ByVal value As Boolean)
            _allowMoveTable = value
        End Set
    End Property
    Private _allowMoveTable As Boolean

    ''' <summary>
    ''' DefaultValue can name DefaultLogTip even though that constant is declared further down,
    ''' because a Const is a compile-time value and member order in a class does not matter.
    ''' Changing the constant changes the declared default but not _logTip, which starts as Nothing.
    ''' </summary>
    <DisplayName("登录提示"), PropertyOrder(2.18), DefaultValue(DefaultLogTip), Category("界面")> _
    Public WriteOnly Property LogTip() As String
        Set(ByVal value As String)
            _logTip = value
        End Set
    End Property
    Private _logTip As String
    ''' <summary>
    ''' Backing field for LoadMessage, declared before its property. Like _logTip it starts as
    ''' Nothing, not as its declared default text.
    ''' </summary>
    Private _loadMessage As String

    ''' <summary>
    ''' The declared default, DefaultLoadMessage, contains a {0} composite-format placeholder.
    ''' Passing that text and a table name such as Orders to String.Format yields 正在加载数据表:Orders...
    ''' . A replacement message formatted the same way must keep its braces balanced, writing {{ or
    ''' }} for a literal brace, or String.Format throws FormatException.
    ''' </summary>
    <DisplayName("加载提示"), PropertyOrder(2.19), DefaultValue(DefaultLoadMessage), Category("界面")> _
    Public WriteOnly Property LoadMessage() As String
        Set(ByVal value As String)
            _loadMessage = value
        End Set
    End Property

    ''' <summary>
    ''' 默认加载信息
    ''' </summary>
    Private Const DefaultLoadMessage As String = "正在加载数据表:{0}..."

    ''' <summary>
    '''  默认登录提示
    ''' </summary>
    Private Const DefaultLogTip As String = "提示: 初始用户密码为888"

#End Region

#Region "备份"

    ''' <summary>
    ''' The Editor attribute names FolderSelector as the UITypeEditor for this path. The setter
    ''' keeps the string exactly as given: it does not check that the folder exists, trim it or make
    ''' it absolute.
    ''' </summary>
    <PropertyOrder(3), Category("备份"), DisplayName("备份目录"), Editor(GetType(FolderSelector), GetType(UITypeEditor))> _
    Public WriteOnly Property BackupPath() As String
        Set(ByVal value As String)
            _backupPath = value
        End Set
    End Property
    Private _backupPath As String

    ''' <summary>
    ''' Stored without a range check. Visual Basic lets any Integer convert to an enum, so CType(99,
    ''' PeriodEnum) is accepted even when no member has that number.
    ''' </summary>
    <Category("备份"), DefaultValue(0), PropertyOrder(3.01), DisplayName("备份周期")> _
    Public WriteOnly Property BackPeriod() As PeriodEnum
        Set(ByVal value As PeriodEnum)
            _backPeriod = value
        End Set
    End Property
    Private _backPeriod As PeriodEnum

    ''' <summary>
    ''' DefaultValue(True) is declared, while _includeAttatchMents starts False until this setter
    ''' runs.
    ''' </summary>
    <Category("备份"), DisplayName("包括附件"), PropertyOrder(3.02), DefaultValue(True)> _
    Public WriteOnly Property IncludeAttatchMents() As Boolean
        Set(ByVal value As Boolean)
            _includeAttatchMents = value
        End Set
    End Property
    Private _includeAttatchMents As Boolean

    ''' <summary>
    ''' Browsable(False) removes it from property listings but leaves it settable from code. The
    ''' property is typed Date and the setter parameter DateTime; Visual Basic treats these as the
    ''' same type, so no conversion takes place.
    ''' </summary>
    <Browsable(False)> _
    Public WriteOnly Property LastBackUpdate() As Date
        Set(ByVal value As DateTime)
            _lastBackUpdate = value
        End Set
    End Property

    ''' <summary>
    ''' Starts at DateTime.MinValue, the default for a Date field, until LastBackUpdate is set.
    ''' </summary>
    Private _lastBackUpdate As Date
#End Region

#Region "开发"

    ''' <summary>
    ''' Here the attributes and the declaration share one line instead of using a line continuation,
    ''' with identical meaning. DefaultValue(False) matches the field's starting value.
    ''' </summary>
    <PropertyOrder(3.1), Category("开发"), DisplayName("关闭开发功能"), Description("将此属性设为True，将禁止除开发者之外的用户使用开发功能。"), DefaultValue(False)> Public WriteOnly Property DisableDevelop() As Boolean
        Set(ByVal value As Boolean)
            _disableDevelop = value
        End Set
    End Property
    Private _disableDevelop As Boolean

    ''' <summary>
    ''' DefaultValue(True) is declared but _allowEditConnection starts False. A fresh instance and
    ''' the declared default therefore disagree until the setter runs with True.
    ''' </summary>
    <PropertyOrder(3.2), Category("开发"), DisplayName("允许设置数据源"), DefaultValue(True), Description("在打开项目的时候，如果某数据源无法链接，是否允许管理员重新设置连接字符串。")> Public WriteOnly Property AllowEditConnection() As Boolean
        Set(ByVal value As Boolean)
            _allowEditConnection = value
        End Set
    End Property
    Private _allowEditConnection As Boolean

    ''' <summary>
    ''' There is no Editor attribute here, so unlike BackupPath this path does not name
    ''' FolderSelector and is plain text. The string is stored unchanged, with no check that it is a
    ''' valid path or address.
    ''' </summary>
    <PropertyOrder(3.2), Category("开发"), DisplayName("在线升级路径")> _
    Public WriteOnly Property UpdatePath() As String
        Set(ByVal value As String)
            _updatePath = value
        End Set
    End Property
    Private _updatePath As String

    ''' <summary>
    ''' Uses the same Date/DateTime pairing as LastBackUpdate but has no Browsable(False), so it
    ''' stays listed in the 开发 (development) category. No DefaultValue is declared, and the field
    ''' starts at DateTime.MinValue.
    ''' </summary>
    <PropertyOrder(3.4), Category("开发"), DisplayName("项目发布日期")> _
    Public WriteOnly Property PublishDate() As Date
        Set(ByVal value As DateTime)
            _publishDate = value
        End Set
    End Property
    Private _publishDate As Date

    ''' <summary>
    ''' DefaultValue(True), while _remoteUpdate begins False.
    ''' </summary>
    <PropertyOrder(3.5), Category("开发"), DisplayName("通过互联网升级"), DefaultValue(True)> _
    Public WriteOnly Property RemoteUpdate() As Boolean
        Set(ByVal value As Boolean)
            _remoteUpdate = value
        End Set
    End Property
    Private _remoteUpdate As Boolean
#End Region

#Region "窗口"

    ''' <summary>
    ''' The 窗口 (window) category gathers the six members of this region, with PropertyOrder values
    ''' running from 1 up to 3.3.
    ''' </summary>
    <Category("窗口"), Description("是否最大化程序窗口。"), DisplayName("最大化"), DefaultValue(True), PropertyOrder(1)> _
    Public WriteOnly Property MaxForm() As Boolean
        Set(ByVal value As Boolean)
            _maxForm = value
        End Set
    End Property
    Private _maxForm As Boolean

    ''' <summary>
    ''' Auto-implemented, so it is readable and writable and keeps its value in its own hidden
    ''' field, not in _formWidthValue. It starts at 0, equal to DefaultValue(0), so a grid shows it
    ''' as unchanged; after a user enters 1024, Reset sets it back to 0. No range check applies, so
    ''' a negative width is stored as well.
    ''' </summary>
    <Description("程序窗口非最大化时的宽度。"), Category("窗口"), PropertyOrder(2), DefaultValue(0), DisplayName("宽度")> _
    Public Property FormWidth() As Integer
    ''' <summary>
    ''' Separate from FormWidth's storage: assigning FormWidth leaves this field at 0.
    ''' </summary>
    Private _formWidthValue As Integer

    ''' <summary>
    ''' Works like FormWidth: auto-implemented, starts at 0 to match DefaultValue(0), and Reset
    ''' returns it to 0.
    ''' </summary>
    <PropertyOrder(3), DisplayName("高度"), Description("程序窗口非最大化时的高度。"), DefaultValue(0), Category("窗口")> _
    Public Property FormHeight() As Integer
    ''' <summary>
    ''' Not the storage of FormHeight; setting FormHeight leaves this field unchanged.
    ''' </summary>
    Private _formHeightValue As Integer

    ''' <summary>
    ''' DefaultValue(True) while _maximizeBox starts False; the flag is only stored here.
    ''' </summary>
    <PropertyOrder(3.1), DisplayName("最大化按钮"), Category("窗口"), DefaultValue(True)> Public WriteOnly Property MaximizeBox() As Boolean
        Set(ByVal value As Boolean)
            _maximizeBox = value
        End Set
    End Property
    Private _maximizeBox As Boolean

    ''' <summary>
    ''' Same pattern as MaximizeBox, with its own field _minimizeBox.
    ''' </summary>
    <PropertyOrder(3.2), DefaultValue(True), DisplayName("最小化按钮"), Category("窗口")> Public WriteOnly Property MinimizeBox() As Boolean
        Set(ByVal value As Boolean)
            _minimizeBox = value
        End Set
    End Property
    Private _minimizeBox As Boolean

    ''' <summary>
    ''' Stores the flag only and does not touch MaxForm, FormWidth or FormHeight. Combinations such
    ''' as AllowResize False with MaxForm True are kept exactly as given.
    ''' </summary>
    <PropertyOrder(3.3), DisplayName("允许调整大小"), DefaultValue(True), Category("窗口")> Public WriteOnly Property AllowResize() As Boolean
        Set(ByVal value As Boolean)
            _allowResize = value
        End Set
    End Property
    Private _allowResize As Boolean

#End Region

#Region "监视器"
    ''' <summary>
    ''' The 监视器 (monitor) category holds both these settings and the FileCreated, FileDeleted and
    ''' FileChanged script slots further down, so they are grouped together in listings.
    ''' </summary>
    <PropertyOrder(1), DisplayName("启用"), DefaultValue(False), Category("监视器"), Description("是否启用文件监视器")> Public WriteOnly Property FWEnabled() As Boolean
        Set(ByVal value As Boolean)
            _fwEnabled = value
        End Set
    End Property
    ''' <summary>
    ''' Auto-implemented and readable, unlike most members here, and its Editor attribute names
    ''' FolderSelector as BackupPath's does. Its value lives in a hidden field, not in _fwPathValue.
    ''' </summary>
    <PropertyOrder(2), DisplayName("路径"), Category("监视器"), Description("设置要监视目录的路径"), Editor(GetType(FolderSelector), GetType(UITypeEditor))> Public Property FWPath() As String
    ''' <summary>
    ''' The filter text is stored verbatim; this class neither parses wildcards nor validates the
    ''' pattern.
    ''' </summary>
    <PropertyOrder(3), DisplayName("过滤器"), Category("监视器"), Description("设置筛选字符串")> Public WriteOnly Property FWFilter() As String
        Set(ByVal value As String)
            _fwFilter = value
        End Set
    End Property
    ''' <summary>
    ''' Auto-implemented Integer whose Description gives the unit as milliseconds. DefaultValue(500)
    ''' does not initialize it, so a new instance holds 0, which differs from the declared default,
    ''' and Reset sets it to 500. Negative numbers are not rejected here.
    ''' </summary>
    <PropertyOrder(3), DisplayName("延迟时间"), DefaultValue(500), Category("监视器"), Description("设置延迟触发事件的毫秒数")> Public Property FWDelay() As Integer

    ''' <summary>
    ''' Field for FWEnabled; this region keeps its four fields together after the properties.
    ''' </summary>
    Private _fwEnabled As Boolean
    ''' <summary>
    ''' _fwPathValue and _fwDelayValue are separate from the hidden fields behind FWPath and
    ''' FWDelay. Assigning those properties leaves these two at Nothing and 0.
    ''' </summary>
    Private _fwPathValue As String
    Private _fwFilter As String
    Private _fwDelayValue As Integer
#End Region

    ''' <summary>
    ''' Browsable(False) keeps this and the other Asm...CrcString members out of property listings,
    ''' though code in the assembly can still set them. Each value is stored verbatim with no format
    ''' check.
    ''' </summary>
    <Browsable(False)> _
    Public WriteOnly Property AsmCrcString() As String
        Set(ByVal value As String)
            _asmCrcString = value
        End Set
    End Property
    Private _asmCrcString As String
    ''' <summary>
    ''' Same hidden, write-only pattern as AsmCrcString, with its own field _asmApiCrcString.
    ''' </summary>
    <Browsable(False)> _
    Public WriteOnly Property AsmAPICrcString() As String
        Set(ByVal value As String)
            _asmApiCrcString = value
        End Set
    End Property
    Private _asmApiCrcString As String
    Private _auxString1 As String
    Private _auxString2 As String
    ''' <summary>
    ''' Hidden and write-only like its neighbours; the value goes straight into _asmFormCrcString.
    ''' </summary>
    <Browsable(False)> _
    Public WriteOnly Property AsmFormCrcString() As String
        Set(ByVal value As String)
            _asmFormCrcString = value
        End Set
    End Property
    Private _asmFormCrcString As String

    ''' <summary>
    ''' Another hidden string slot; it writes _asmRibbonCrcString and nothing else.
    ''' </summary>
    <Browsable(False)> _
    Public WriteOnly Property AsmRibbonCrcString() As String
        Set(ByVal value As String)
            _asmRibbonCrcString = value
        End Set
    End Property
    Private _asmRibbonCrcString As String
    ''' <summary>
    ''' Hidden string slot that assigns _asmUserFunCrcString only.
    ''' </summary>
    <Browsable(False)> _
    Public WriteOnly Property AsmUserFunCrcString() As String
        Set(ByVal value As String)
            _asmUserFunCrcString = value
        End Set
    End Property
    Private _asmUserFunCrcString As String
    ''' <summary>
    ''' A plain Friend field rather than a property. Any code in the assembly reads and writes it
    ''' directly, with no attributes and no setter logic, and it starts False.
    ''' </summary>
    Friend AsmFileChanged As Boolean
    ''' <summary>
    ''' Hidden from listings; its field _mainTableSort is declared at the top of the class.
    ''' </summary>
    <Browsable(False)> _
    Public WriteOnly Property MainTableSort() As String
        Set(ByVal value As String)
            _mainTableSort = value
        End Set
    End Property

    ''' <summary>
    ''' DefaultValue(False) matches _hasUsers' initial False, so a new instance already equals the
    ''' declared default.
    ''' </summary>
    <Browsable(False), DefaultValue(False)> _
    Public WriteOnly Property HasUsers() As Boolean
        Set(ByVal value As Boolean)
            _hasUsers = value
        End Set
    End Property

    ''' <summary>
    ''' Hidden flag with DefaultValue(False), equal to the initial value of _encriptUserFunction.
    ''' </summary>
    <Browsable(False), DefaultValue(False)> Public WriteOnly Property EncriptUserFunction() As Boolean
        Set(ByVal value As Boolean)
            _encriptUserFunction = value
        End Set
    End Property
    Private _encriptUserFunction As Boolean
    ''' <summary>
    ''' First of the script slots, all built the same way: IsEventProperty(True), a HelpID string,
    ''' an Editor attribute naming CodeEditor, a Category that groups it, and a Description of when
    ''' the script is meant to run. The setter only assigns; it neither compiles nor validates the
    ''' EventString.
    ''' </summary>
    <PropertyOrder(2), IsEventProperty(True), Category("1、加载"), HelpID("0682"), Description("准备连接外部数据源的时候执行，可以在此修改连接字符串。"), Editor(GetType(CodeEditor), GetType(UITypeEditor))> Public WriteOnly Property BeforeConnectOuterDataSource() As EventString
        Set(ByVal value As EventString)
            _beforeConnectOuterDataSource = value
        End Set
    End Property
    ''' <summary>
    ''' Its PropertyOrder 2.1 lies between BeforeConnectOuterDataSource at 2 and
    ''' BeforeLoadOuterTable at 3.
    ''' </summary>
    <PropertyOrder(2.1), Editor(GetType(CodeEditor), GetType(UITypeEditor)), HelpID("0669"), Category("1、加载"), IsEventProperty(True), Description("准备加载内部数据表的时候执行，可以在此更改加载的字段和条件。")> Public WriteOnly Property BeforeLoadInnerTable() As EventString
        Set(ByVal value As EventString)
            _beforeLoadInnerTable = value
        End Set
    End Property
    <PropertyOrder(3), Category("1、加载"), IsEventProperty(True), HelpID("0670"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("准备加载外部数据表的时候执行，可以在此修改Select字符串。")> Public WriteOnly Property BeforeLoadOuterTable() As EventString
        Set(ByVal value As EventString)
            _beforeLoadOuterTable = value
        End Set
    End Property
    Private _beforeConnectOuterDataSource As EventString
    Private _beforeLoadInnerTable As EventString
    Private _beforeLoadOuterTable As EventString
    ''' <summary>
    ''' Its order value 3.9 sits just below BeforeOpenProject's 3.99 and AfterOpenProject's 4, even
    ''' though BeforeOpenProject is declared after both.
    ''' </summary>
    <PropertyOrder(3.9), Category("1、加载"), IsEventProperty(True), Description("数据已经加载，DataTable已经生成，即将生成Table和窗口的时候执行，通常在此添加全局变量，以及针对DataTable的初始化设置。"), HelpID("1278"), Editor(GetType(CodeEditor), GetType(UITypeEditor))> Public WriteOnly Property Initialize() As EventString
        Set(ByVal value As EventString)
            _initialize = value
        End Set
    End Property
    Private _initialize As EventString
    <PropertyOrder(4), Category("1、加载"), IsEventProperty(True), HelpID("0666"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("项目已经完全打开后执行，此时DataTable、Table和窗口都已经生成。")> Public WriteOnly Property AfterOpenProject() As EventString
        Set(ByVal value As EventString)
            _afterOpenProject = value
        End Set
    End Property
    Private _afterOpenProject As EventString
    ''' <summary>
    ''' Declared after AfterOpenProject, but its PropertyOrder(3.99) is the smaller of the two
    ''' values.
    ''' </summary>
    <PropertyOrder(3.99), Category("1、加载"), IsEventProperty(True), HelpID("1615"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("在打开项目之前执行，可以在此进行一些环境上的判断，决定是否打开项目。")> Public WriteOnly Property BeforeOpenProject() As EventString
        Set(ByVal value As EventString)
            _beforeOpenProject = value
        End Set
    End Property
    Private _beforeOpenProject As EventString
    ''' <summary>
    ''' Carries the highest order value, 7, among the members of the 1、加载 category.
    ''' </summary>
    <PropertyOrder(7), Category("1、加载"), IsEventProperty(True), HelpID("1323"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("打开系统或者切换用户之后执行，可以在此针对用户进行权限方面的设置。")> Public WriteOnly Property LoadUserSetting() As EventString
        Set(ByVal value As EventString)
            _loadUserSetting = value
        End Set
    End Property
    Private _loadUserSetting As EventString
    ''' <summary>
    ''' When categories are sorted by name, the numeric prefix puts 1、加载 before 2、切换 and so on.
    ''' Renaming a category without its prefix changes where it falls in such a listing.
    ''' </summary>
    <PropertyOrder(4.9), Category("2、切换"), IsEventProperty(True), HelpID("1612"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("选择不同主表前执行。")> Public WriteOnly Property MainTableChanging() As EventString
        Set(ByVal value As EventString)
            _mainTableChanging = value
        End Set
    End Property
    Private _mainTableChanging As EventString
    <PropertyOrder(5), Category("2、切换"), IsEventProperty(True), HelpID("0663"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("选择不同主表后执行。")> Public WriteOnly Property MainTableChanged() As EventString
        Set(ByVal value As EventString)
            _mainTableChanged = value
        End Set
    End Property
    Private _mainTableChanged As EventString

    <PropertyOrder(6), Category("2、切换"), IsEventProperty(True), HelpID("0664"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("选择不同表后执行。")> Public WriteOnly Property CurrentTableChanged() As EventString
        Set(ByVal value As EventString)
            _currentTableChanged = value
        End Set
    End Property
    Private _currentTableChanged As EventString
    ''' <summary>
    ''' The Excel报表 (Excel report) hooks take the consecutive order values 100 to 106, one slot per
    ''' build stage.
    ''' </summary>
    <PropertyOrder(100), Category("Excel报表"), IsEventProperty(True), HelpID("1954"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("生成报表之前执行。")> Public WriteOnly Property BeforeBuild() As EventString
        Set(ByVal value As EventString)
            _beforeBuild = value
        End Set
    End Property
    Private _beforeBuild As EventString
    <PropertyOrder(101), Category("Excel报表"), IsEventProperty(True), HelpID("1960"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("生成报表之后执行。")> Public WriteOnly Property AfterBuild() As EventString
        Set(ByVal value As EventString)
            _afterBuild = value
        End Set
    End Property
    Private _afterBuild As EventString
    ''' <summary>
    ''' Each report section has its own EventString field, so setting BuildDetail leaves the page
    ''' and group header and footer slots unchanged.
    ''' </summary>
    <PropertyOrder(102), Category("Excel报表"), IsEventProperty(True), HelpID("1955"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("生成某个细节区之前执行。")> Public WriteOnly Property BuildDetail() As EventString
        Set(ByVal value As EventString)
            _buildDetail = value
        End Set
    End Property
    Private _buildDetail As EventString
    <PropertyOrder(103), Category("Excel报表"), IsEventProperty(True), HelpID("1956"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("生成某个页首之前执行。")> Public WriteOnly Property BuildPageHeader() As EventString
        Set(ByVal value As EventString)
            _buildPageHeader = value
        End Set
    End Property
    Private _buildPageHeader As EventString
    <PropertyOrder(104), Category("Excel报表"), IsEventProperty(True), HelpID("1957"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("生成某个页尾之前执行。")> Public WriteOnly Property BuildPageFooter() As EventString
        Set(ByVal value As EventString)
            _buildPageFooter = value
        End Set
    End Property
    Private _buildPageFooter As EventString
    <PropertyOrder(105), Category("Excel报表"), IsEventProperty(True), HelpID("1958"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("生成某个分组头之前执行。")> Public WriteOnly Property BuildGroupHeader() As EventString
        Set(ByVal value As EventString)
            _buildGroupHeader = value
        End Set
    End Property
    Private _buildGroupHeader As EventString

    <PropertyOrder(106), Category("Excel报表"), IsEventProperty(True), HelpID("1959"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("生成某个分组尾之前执行。")> Public WriteOnly Property BuildGroupFooter() As EventString
        Set(ByVal value As EventString)
            _buildGroupFooter = value
        End Set
    End Property
    Private _buildGroupFooter As EventString
    ''' <summary>
    ''' AfterSaveProject (order 6) is declared before BeforeSaveProject (order 6.1) and also has the
    ''' smaller order value.
    ''' </summary>
    <PropertyOrder(6), Category("3、保存"), IsEventProperty(True), HelpID("0667"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("保存项目之后执行。")> Public WriteOnly Property AfterSaveProject() As EventString
        Set(ByVal value As EventString)
            _afterSaveProject = value
        End Set
    End Property
    Private _afterSaveProject As EventString
    <PropertyOrder(6.1), Category("3、保存"), IsEventProperty(True), HelpID("2393"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("保存项目之前执行。")> Public WriteOnly Property BeforeSaveProject() As EventString
        Set(ByVal value As EventString)
            _beforeSaveProject = value
        End Set
    End Property

    Private _beforeSaveProject As EventString
    ''' <summary>
    ''' The 4、其他 (other) category collects the idle, variable-change and close hooks.
    ''' </summary>
    <PropertyOrder(4), Category("4、其他"), IsEventProperty(True), HelpID("0665"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("系统空闲的时候执行。")> Public WriteOnly Property SystemIdle() As EventString
        Set(ByVal value As EventString)
            _systemIdle = value
        End Set
    End Property
    Private _systemIdle As EventString
    <PropertyOrder(5), Category("4、其他"), IsEventProperty(True), HelpID("1497"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("Var变量的值发生变化后执行。")> Public WriteOnly Property GlobalVariableChanged() As EventString
        Set(ByVal value As EventString)
            _globalVariableChanged = value
        End Set
    End Property
    Private _globalVariableChanged As EventString
    <PropertyOrder(7), Category("4、其他"), IsEventProperty(True), HelpID("0668"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("关闭项目之前执行。")> Public WriteOnly Property BeforeCloseProject() As EventString
        Set(ByVal value As EventString)
            _beforeCloseProject = value
        End Set
    End Property
    Private _beforeCloseProject As EventString
    ''' <summary>
    ''' These file-monitor scripts share the 监视器 category with the FW settings declared earlier.
    ''' </summary>
    <PropertyOrder(1), IsEventProperty(True), Category("监视器"), HelpID("1963"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("创建文件后触发。")> Public WriteOnly Property FileCreated() As EventString
        Set(ByVal value As EventString)
            _fileCreated = value
        End Set
    End Property
    Private _fileCreated As EventString
    <PropertyOrder(1), IsEventProperty(True), Category("监视器"), HelpID("1963"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("删除文件后触发。")> Public WriteOnly Property FileDeleted() As EventString
        Set(ByVal value As EventString)
            _fileDeleted = value
        End Set
    End Property
    Private _fileDeleted As EventString
    <PropertyOrder(1), IsEventProperty(True), Category("监视器"), HelpID("1963"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("文件更改后触发。")> Public WriteOnly Property FileChanged() As EventString
        Set(ByVal value As EventString)
            _fileChanged = value
        End Set
    End Property
    Private _fileChanged As EventString
    ''' <summary>
    ''' The single slot in the 3、串口 (serial port) category.
    ''' </summary>
    <PropertyOrder(1), IsEventProperty(True), Category("3、串口"), HelpID("1967"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("串口接收到数据后触发。")> Public WriteOnly Property DataReceived() As EventString
        Set(ByVal value As EventString)
            _dataReceived = value
        End Set
    End Property
    Private _dataReceived As EventString

#Region "短信猫"
    ''' <summary>
    ''' In this region only _sentMsgStatus is declared right after its property. The other five
    ''' fields sit at the region's end, in a different order from their properties.
    ''' </summary>
    <PropertyOrder(0), IsEventProperty(True), Category("1、短信猫"), HelpID("2429"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("异步打开短信猫后触发。")> Public WriteOnly Property ConnectModemResult() As EventString
        Set(ByVal value As EventString)
            _connectModemResult = value
        End Set
    End Property
    <PropertyOrder(1), IsEventProperty(True), Category("1、短信猫"), HelpID("2430"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("收到短信后触发。")> Public WriteOnly Property NewMessage() As EventString
        Set(ByVal value As EventString)
            _newMessage = value
        End Set
    End Property
    <PropertyOrder(1.1), IsEventProperty(True), Category("1、短信猫"), HelpID("2431"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("异步发送短信后触发。")> Public WriteOnly Property SentMsgStatus() As EventString
        Set(ByVal value As EventString)
            _sentMsgStatus = value
        End Set
    End Property
    Private _sentMsgStatus As EventString
    <PropertyOrder(2), IsEventProperty(True), Category("1、短信猫"), HelpID("2432"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("收到新来电触发。")> Public WriteOnly Property ReceivedCall() As EventString
        Set(ByVal value As EventString)
            _receivedCall = value
        End Set
    End Property
    <PropertyOrder(2), IsEventProperty(True), Category("1、短信猫"), HelpID("2433"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("SIM卡已满后通知。")> Public WriteOnly Property SimCardNoMemory() As EventString
        Set(ByVal value As EventString)
            _simCardNoMemory = value
        End Set
    End Property
    <PropertyOrder(2), IsEventProperty(True), Category("1、短信猫"), HelpID("2434"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("SIM卡欠费后通知。")> Public WriteOnly Property SimCardNoMoney() As EventString
        Set(ByVal value As EventString)
            _simCardNoMoney = value
        End Set
    End Property
    Private _simCardNoMoney As EventString
    Private _simCardNoMemory As EventString
    Private _receivedCall As EventString
    Private _connectModemResult As EventString
    Private _newMessage As EventString
#End Region

#Region "指纹仪"
    ''' <summary>
    ''' The only member of the 2、指纹仪 (fingerprint reader) category.
    ''' </summary>
    <PropertyOrder(2), IsEventProperty(True), Category("2、指纹仪"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("按压指纹仪后触发。"), HelpID("")> Public WriteOnly Property FingerCapture() As EventString
        Set(ByVal value As EventString)
            _fingerCapture = value
        End Set
    End Property
    Private _fingerCapture As EventString
#End Region
    ''' <summary>
    ''' From here the categories take the letter prefixes A. through N. When sorted by name they run
    ''' from 编辑 (editing) to 杂项 (miscellaneous) in letter order.
    ''' </summary>
    <Category("A.编辑"), PropertyOrder(1), IsEventProperty(True), HelpID("0605"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("进入单元格，准备编辑的时候执行。")> Public WriteOnly Property PrepareEdit() As EventString
        Set(ByVal value As EventString)
            _prepareEdit = value
        End Set
    End Property
    Private _prepareEdit As EventString
    <PropertyOrder(2), IsEventProperty(True), Category("A.编辑"), HelpID("0615"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("真正有了编辑单元格动作的时候执行，例如用户通过键盘输入内容，或者用鼠标单击了下拉按钮。")> Public WriteOnly Property StartEdit() As EventString
        Set(ByVal value As EventString)
            _startEdit = value
        End Set
    End Property
    Private _startEdit As EventString
    ''' <summary>
    ''' Unlike its neighbours it also carries Browsable(False), so it is hidden from property
    ''' listings, and it declares no HelpID.
    ''' </summary>
    <PropertyOrder(2.1), IsEventProperty(True), Category("A.编辑"), Browsable(False), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("单元格真正进入编辑状态之前执行，此时编辑框(Editor)已经初始化，可以设置其属性。")> Public WriteOnly Property SetupEditor() As EventString
        Set(ByVal value As EventString)
            _setupEditor = value
        End Set
    End Property
    Private _setupEditor As EventString
    <PropertyOrder(3), IsEventProperty(True), Category("A.编辑"), HelpID("0617"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("结束编辑单元格前执行，通常用于验证输入的内容。")> Public WriteOnly Property ValidateEdit() As EventString
        Set(ByVal value As EventString)
            _validateEdit = value
        End Set
    End Property
    Private _validateEdit As EventString
    <PropertyOrder(4), IsEventProperty(True), Category("A.编辑"), HelpID("0616"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("结束编辑单元格后执行，通常用于执行一些特定的操作和计算。")> Public WriteOnly Property AfterEdit() As EventString
        Set(ByVal value As EventString)
            _afterEdit = value
        End Set
    End Property
    Private _afterEdit As EventString
    <PropertyOrder(4.1), IsEventProperty(True), Category("A.编辑"), HelpID("0619"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("编辑框中内容发生变化时执行。")> Public WriteOnly Property ChangeEdit() As EventString
        Set(ByVal value As EventString)
            _changeEdit = value
        End Set
    End Property
    Private _changeEdit As EventString
    <PropertyOrder(4.2), IsEventProperty(True), Category("A.编辑"), HelpID("0620"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("在编辑框(Editor)输入一字符键时执行。")> Public WriteOnly Property KeyPressEdit() As EventString
        Set(ByVal value As EventString)
            _keyPressEdit = value
        End Set
    End Property
    Private _keyPressEdit As EventString
    <PropertyOrder(4.3), IsEventProperty(True), Category("A.编辑"), HelpID("0622"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("在编辑状态时，按下一按键时执行。")> Public WriteOnly Property KeyDownEdit() As EventString
        Set(ByVal value As EventString)
            _keyDownEdit = value
        End Set
    End Property
    Private _keyDownEdit As EventString
    <PropertyOrder(4.4), IsEventProperty(True), Category("A.编辑"), HelpID("0623"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("在编辑状态时，松开一按键时执行。")> Public WriteOnly Property KeyUpEdit() As EventString
        Set(ByVal value As EventString)
            _keyUpEdit = value
        End Set
    End Property
    Private _keyUpEdit As EventString
    <PropertyOrder(4.5), IsEventProperty(True), Category("A.编辑"), HelpID("0642"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("单击单元格按钮后执行。")> Public WriteOnly Property CellButtonClick() As EventString
        Set(ByVal value As EventString)
            _cellButtonClick = value
        End Set
    End Property
    Private _cellButtonClick As EventString
    ''' <summary>
    ''' Among the script slots, only DataColChanging and DataColChanged declare a DisplayName, and
    ''' it repeats the property name.
    ''' </summary>
    <PropertyOrder(5), IsEventProperty(True), Category("B.数据"), DisplayName("DataColChanging"), HelpID("0624"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("某一列的内容变化前执行，通常用户验证该列内容。")> Public WriteOnly Property DataColChanging() As EventString
        Set(ByVal value As EventString)
            _dataColChanging = value
        End Set
    End Property

    ''' <summary>
    ''' Friend slots for System.Reflection.MethodInfo objects, each named after a table event such
    ''' as DrawCell or DataColChanging. Nothing in this class assigns them, so each starts as
    ''' Nothing, and a caller must test for Nothing before calling Invoke, or a
    ''' NullReferenceException follows. For a Shared method Invoke takes Nothing as the target plus
    ''' an Object array of arguments, and an exception thrown by the target comes back wrapped in
    ''' TargetInvocationException.
    ''' </summary>
    Friend DrawCellMethod As System.Reflection.MethodInfo
    Friend BeforeDrawRowMethod As System.Reflection.MethodInfo
    Friend FilterRowMethod As System.Reflection.MethodInfo
    Friend PrepareEditMethod As System.Reflection.MethodInfo
    Friend StartEditMethod As System.Reflection.MethodInfo
    Friend AfterEditMethod As System.Reflection.MethodInfo
    Friend BeforeSaveRowMethod As System.Reflection.MethodInfo
    ''' <summary>
    ''' Each MethodInfo here shares its event name with a script slot, such as
    ''' BeforeDeleteDataRowMethod and BeforeDeleteDataRow. No setter in this class links the two, so
    ''' a script slot and its MethodInfo change independently.
    ''' </summary>
    Friend BeforeDeleteDataRowMethod As System.Reflection.MethodInfo
    Friend BeforeLockDataRowMethod As System.Reflection.MethodInfo
    Friend BeforeUnlockDataRowMethod As System.Reflection.MethodInfo
    Friend AfterLockDataRowMethod As System.Reflection.MethodInfo
    Friend AfterUnlockDataRowMethod As System.Reflection.MethodInfo
    Friend DataColChangedMethod As System.Reflection.MethodInfo
    Friend DataColChangingMethod As System.Reflection.MethodInfo
    Friend DataRowAddingMethod As System.Reflection.MethodInfo
    Friend DataRowAddedMethod As System.Reflection.MethodInfo
    Friend DataRowDeletedMethod As System.Reflection.MethodInfo
    Friend DataRowDeletingMethod As System.Reflection.MethodInfo

    ''' <summary>
    ''' Field for DataColChanging, separated from its property by the MethodInfo block.
    ''' </summary>
    Private _dataColChanging As EventString
    <PropertyOrder(6), IsEventProperty(True), Category("B.数据"), DisplayName("DataColChanged"), HelpID("0625"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("某一列的内容变化后执行，通常用于执行一些特定的操作和计算。")> Public WriteOnly Property DataColChanged() As EventString
        Set(ByVal value As EventString)
            _dataColChanged = value
        End Set
    End Property
    Private _dataColChanged As EventString
    ''' <summary>
    ''' Category B.数据 (data) covers the column-change hooks and this pre-save hook.
    ''' </summary>
    <PropertyOrder(6.1), IsEventProperty(True), Category("B.数据"), HelpID("0628"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("保存某一行之前执行，通常用于对数据进行保存前的验证！。")> Public WriteOnly Property BeforeSaveDataRow() As EventString
        Set(ByVal value As EventString)
            _beforeSaveDataRow = value
        End Set
    End Property
    Private _beforeSaveDataRow As EventString
    <PropertyOrder(8.1), Category("C.增加行"), IsEventProperty(True), HelpID("0629"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("增加行之前执行。")> Public WriteOnly Property BeforeAddDataRow() As EventString
        Set(ByVal value As EventString)
            _beforeAddDataRow = value
        End Set
    End Property
    Private _beforeAddDataRow As EventString
    <PropertyOrder(9), IsEventProperty(True), Category("C.增加行"), HelpID("0630"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("增加一行时执行，此时DataRow还处于孤立状态，并未真正增加到DataTable中。")> Public WriteOnly Property DataRowAdding() As EventString
        Set(ByVal value As EventString)
            _dataRowAdding = value
        End Set
    End Property
    Private _dataRowAdding As EventString
    <PropertyOrder(10), IsEventProperty(True), Category("C.增加行"), HelpID("0631"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("增加一行后执行，此时DataRow已经真正增加到DataTable中。")> Public WriteOnly Property DataRowAdded() As EventString
        Set(ByVal value As EventString)
            _dataRowAdded = value
        End Set
    End Property
    Private _dataRowAdded As EventString
    ''' <summary>
    ''' The delete hooks in D.删除行 carry the order values 10.1, 11 and 12.
    ''' </summary>
    <PropertyOrder(10.1), IsEventProperty(True), Category("D.删除行"), HelpID("0632"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("删除行之前执行。")> Public WriteOnly Property BeforeDeleteDataRow() As EventString
        Set(ByVal value As EventString)
            _beforeDeleteDataRow = value
        End Set
    End Property
    Private _beforeDeleteDataRow As EventString
    <PropertyOrder(11), IsEventProperty(True), Category("D.删除行"), HelpID("0633"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("删除某一行时执行。")> Public WriteOnly Property DataRowDeleting() As EventString
        Set(ByVal value As EventString)
            _dataRowDeleting = value
        End Set
    End Property
    Private _dataRowDeleting As EventString
    <PropertyOrder(12), IsEventProperty(True), Category("D.删除行"), HelpID("0634"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("删除某一行之后执行。")> Public WriteOnly Property DataRowDeleted() As EventString
        Set(ByVal value As EventString)
            _dataRowDeleted = value
        End Set
    End Property
    Private _dataRowDeleted As EventString
    ''' <summary>
    ''' The lock and unlock hooks in E.锁定行 take the order values 13 to 16.
    ''' </summary>
    <PropertyOrder(13), IsEventProperty(True), Category("E.锁定行"), HelpID("0635"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("锁定行之前执行。")> Public WriteOnly Property BeforeLockDataRow() As EventString
        Set(ByVal value As EventString)
            _beforeLockDataRow = value
        End Set
    End Property
    Private _beforeLockDataRow As EventString
    <PropertyOrder(14), IsEventProperty(True), Category("E.锁定行"), HelpID("0636"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("锁定行之后执行。")> Public WriteOnly Property AfterLockDataRow() As EventString
        Set(ByVal value As EventString)
            _afterLockDataRow = value
        End Set
    End Property
    Private _afterLockDataRow As EventString
    <PropertyOrder(15), IsEventProperty(True), Category("E.锁定行"), HelpID("0637"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("取消锁定行之前执行。")> Public WriteOnly Property BeforeUnlockDataRow() As EventString
        Set(ByVal value As EventString)
            _beforeUnlockDataRow = value
        End Set
    End Property
    Private _beforeUnlockDataRow As EventString
    <PropertyOrder(16), IsEventProperty(True), Category("E.锁定行"), HelpID("0638"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("取消锁定行之后执行。")> Public WriteOnly Property AfterUnlockDataRow() As EventString
        Set(ByVal value As EventString)
            _afterUnlockDataRow = value
        End Set
    End Property
    Private _afterUnlockDataRow As EventString
    ''' <summary>
    ''' CurrentChanged and PositionChanged are separate slots: their Descriptions tie one to the
    ''' Current property and the other to Position.
    ''' </summary>
    <PropertyOrder(14), IsEventProperty(True), Category("F.选择"), HelpID("0641"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("选择不同记录后执行，也就是Current属性发生变化后执行。")> Public WriteOnly Property CurrentChanged() As EventString
        Set(ByVal value As EventString)
            _currentChanged = value
        End Set
    End Property
    Private _currentChanged As EventString
    <PropertyOrder(15), IsEventProperty(True), Category("F.选择"), HelpID("0640"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("选择不同行后执行，也就是Position属性发生变化后执行")> Public WriteOnly Property PositionChanged() As EventString
        Set(ByVal value As EventString)
            _positionChanged = value
        End Set
    End Property
    Private _positionChanged As EventString
    ''' <summary>
    ''' Per their Descriptions, this pair concerns RowSel and ColSel, while the SelRange pair below
    ''' concerns TopRow, LeftCol, BottomRow and RightCol.
    ''' </summary>
    <PropertyOrder(16), IsEventProperty(True), Category("F.选择"), HelpID("0644"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("选择不同的单元格前执行，也就是表的RowSel、ColSel属性发生变化前执行。")> Public WriteOnly Property BeforeSelChange() As EventString
        Set(ByVal value As EventString)
            _beforeSelChange = value
        End Set
    End Property
    Private _beforeSelChange As EventString
    <PropertyOrder(16.1), IsEventProperty(True), Category("F.选择"), HelpID("0645"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("选择不同的单元格后执行，也就是表的RowSel、ColSel属性发生变化后执行。")> Public WriteOnly Property AfterSelChange() As EventString
        Set(ByVal value As EventString)
            _afterSelChange = value
        End Set
    End Property
    Private _afterSelChange As EventString
    <PropertyOrder(17), IsEventProperty(True), Category("F.选择"), HelpID("0646"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("选择不同的区域前执行，也就是表的TopRow、LeftCol、BottomRow、RightCol等属性发生变化前执行。")> Public WriteOnly Property BeforeSelRangeChange() As EventString
        Set(ByVal value As EventString)
            _beforeSelRangeChange = value
        End Set
    End Property
    Private _beforeSelRangeChange As EventString
    <PropertyOrder(17.1), IsEventProperty(True), Category("F.选择"), HelpID("0647"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("选择不同的区域后执行，也就是表的TopRow、LeftCol、BottomRow、RightCol等属性发生变化后执行。")> Public WriteOnly Property AfterSelRangeChange() As EventString
        Set(ByVal value As EventString)
            _afterSelRangeChange = value
        End Set
    End Property
    Private _afterSelRangeChange As EventString
    <PropertyOrder(19), IsEventProperty(True), Category("G.复选"), HelpID("1639"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("修改行复选框状态前执行。")> Public WriteOnly Property BeforeCheckRow() As EventString
        Set(ByVal value As EventString)
            _beforeCheckRow = value
        End Set
    End Property
    Private _beforeCheckRow As EventString
    <PropertyOrder(19.1), IsEventProperty(True), Category("G.复选"), HelpID("1640"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("修改行复选框状态后执行。")> Public WriteOnly Property AfterCheckRow() As EventString
        Set(ByVal value As EventString)
            _afterCheckRow = value
        End Set
    End Property
    Private _afterCheckRow As EventString
    ''' <summary>
    ''' AfterMoveRow is declared before BeforeMoveRow, but its order value 18 is higher than
    ''' BeforeMoveRow's 17.9.
    ''' </summary>
    <PropertyOrder(18), IsEventProperty(True), Category("H.调整"), HelpID("1847"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("移动行后执行。")> Public WriteOnly Property AfterMoveRow() As EventString
        Set(ByVal value As EventString)
            _afterMoveRow = value
        End Set
    End Property
    Private _afterMoveRow As EventString
    <PropertyOrder(17.9), IsEventProperty(True), Category("H.调整"), HelpID("2271"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("移动行前执行。")> Public WriteOnly Property BeforeMoveRow() As EventString
        Set(ByVal value As EventString)
            _beforeMoveRow = value
        End Set
    End Property
    Private _beforeMoveRow As EventString
    <PropertyOrder(19), IsEventProperty(True), Category("H.调整"), HelpID("0648"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("拖动列之前发生。")> Public WriteOnly Property BeforeDragColumn() As EventString
        Set(ByVal value As EventString)
            _beforeDragColumn = value
        End Set
    End Property
    Private _beforeDragColumn As EventString
    <PropertyOrder(20), IsEventProperty(True), Category("H.调整"), HelpID("0649"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("拖动列之后发生。")> Public WriteOnly Property AfterDragColumn() As EventString
        Set(ByVal value As EventString)
            _afterDragColumn = value
        End Set
    End Property
    Private _afterDragColumn As EventString
    <PropertyOrder(21), IsEventProperty(True), Category("H.调整"), HelpID("0650"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("调整冻结区之前发生。")> Public WriteOnly Property BeforeFreezeColumn() As EventString
        Set(ByVal value As EventString)
            _beforeFreezeColumn = value
        End Set
    End Property
    Private _beforeFreezeColumn As EventString
    <PropertyOrder(22), IsEventProperty(True), Category("H.调整"), HelpID("0651"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("调整冻结区之后发生。")> Public WriteOnly Property AfterFreezeColumn() As EventString
        Set(ByVal value As EventString)
            _afterFreezeColumn = value
        End Set
    End Property
    Private _afterFreezeColumn As EventString
    <PropertyOrder(23), IsEventProperty(True), Category("H.调整"), HelpID("0652"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("调整列宽之前发生。")> Public WriteOnly Property BeforeResizeColumn() As EventString
        Set(ByVal value As EventString)
            _beforeResizeColumn = value
        End Set
    End Property
    Private _beforeResizeColumn As EventString
    <PropertyOrder(24), IsEventProperty(True), Category("H.调整"), HelpID("0653"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("调整列宽之后发生。")> Public WriteOnly Property AfterResizeColumn() As EventString
        Set(ByVal value As EventString)
            _afterResizeColumn = value
        End Set
    End Property
    Private _afterResizeColumn As EventString
    <PropertyOrder(25), IsEventProperty(True), Category("H.调整"), HelpID("0654"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("调整行高之前发生。")> Public WriteOnly Property BeforeResizeRow() As EventString
        Set(ByVal value As EventString)
            _beforeResizeRow = value
        End Set
    End Property
    Private _beforeResizeRow As EventString
    <PropertyOrder(26), IsEventProperty(True), Category("H.调整"), HelpID("0655"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("调整行高之后发生。")> Public WriteOnly Property AfterResizeRow() As EventString
        Set(ByVal value As EventString)
            _afterResizeRow = value
        End Set
    End Property
    Private _afterResizeRow As EventString
    ''' <summary>
    ''' The Description warns that the script runs for every cell painted, so it must stay short and
    ''' avoid slow work. DrawCellMethod in the Friend MethodInfo block carries the same event name.
    ''' </summary>
    <PropertyOrder(28), IsEventProperty(True), Category("I.绘制"), HelpID("0656"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("绘制某一单元格的时候执行，该事件执行非常频繁，对性能影响极大，代码必需简洁高效,不能有耗时的计算和操作。")> Public WriteOnly Property DrawCell() As EventString
        Set(ByVal value As EventString)
            _drawCell = value
        End Set
    End Property
    Private _drawCell As EventString
    ''' <summary>
    ''' The MethodInfo counterpart named for this slot is BeforeDrawRowMethod in the Friend block.
    ''' </summary>
    <PropertyOrder(28.1), IsEventProperty(True), Category("I.绘制"), HelpID("1952"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("绘制某一行之前执行，通常用于动态设置行高。")> Public WriteOnly Property BeforeDrawRow() As EventString
        Set(ByVal value As EventString)
            _beforeDrawRow = value
        End Set
    End Property
    Private _beforeDrawRow As EventString
    ''' <summary>
    ''' J.加载, K.筛选 and L.排序 each hold one before/after pair, with order values from 29 to 34.
    ''' </summary>
    <PropertyOrder(29), IsEventProperty(True), Category("J.加载"), HelpID("2057"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("重新加载数据之前执行。")> Public WriteOnly Property BeforeLoad() As EventString
        Set(ByVal value As EventString)
            _beforeLoad = value
        End Set
    End Property
    Private _beforeLoad As EventString
    <PropertyOrder(30), IsEventProperty(True), Category("J.加载"), HelpID("2058"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("重新加载数据之后执行。")> Public WriteOnly Property AfterLoad() As EventString
        Set(ByVal value As EventString)
            _afterLoad = value
        End Set
    End Property
    Private _afterLoad As EventString
    <PropertyOrder(31), IsEventProperty(True), Category("K.筛选"), HelpID("2059"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("筛选数据之前执行。")> Public WriteOnly Property BeforeFilter() As EventString
        Set(ByVal value As EventString)
            _beforeFilter = value
        End Set
    End Property
    Private _beforeFilter As EventString
    <PropertyOrder(32), IsEventProperty(True), Category("K.筛选"), HelpID("2060"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("筛选数据之后执行。")> Public WriteOnly Property AfterFilter() As EventString
        Set(ByVal value As EventString)
            _afterFilter = value
        End Set
    End Property
    Private _afterFilter As EventString
    <PropertyOrder(33), IsEventProperty(True), Category("L.排序"), HelpID("2061"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("数据排序之前执行。")> Public WriteOnly Property BeforeSort() As EventString
        Set(ByVal value As EventString)
            _beforeSort = value
        End Set
    End Property
    Private _beforeSort As EventString
    <PropertyOrder(34), IsEventProperty(True), Category("L.排序"), HelpID("2062"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("数据排序之后执行。")> Public WriteOnly Property AfterSort() As EventString
        Set(ByVal value As EventString)
            _afterSort = value
        End Set
    End Property

    Private _afterSort As EventString
    <PropertyOrder(37), IsEventProperty(True), Category("M.鼠标与键盘"), HelpID("1499"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("双击单元格后执行。")> Public WriteOnly Property DoubleClick() As EventString
        Set(ByVal value As EventString)
            _doubleClick = value
        End Set
    End Property
    Private _doubleClick As EventString

    <PropertyOrder(37), IsEventProperty(True), Category("M.鼠标与键盘"), HelpID(""), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("单击单元格后执行。")> Public WriteOnly Property Click() As EventString
        Set(ByVal value As EventString)
            _click = value
        End Set
    End Property
    Private _click As EventString
    ''' <summary>
    ''' KeyDown and KeyUp are table-level key hooks, separate from KeyDownEdit and KeyUpEdit, whose
    ''' Descriptions tie them to the editing state.
    ''' </summary>
    <PropertyOrder(38), IsEventProperty(True), Category("M.鼠标与键盘"), HelpID("1642"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("压下按键时执行")> Public WriteOnly Property KeyDown() As EventString
        Set(ByVal value As EventString)
            _keyDown = value
        End Set
    End Property
    Private _keyDown As EventString
    <PropertyOrder(39), IsEventProperty(True), Category("M.鼠标与键盘"), HelpID("1643"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("松开按键执行")> Public WriteOnly Property KeyUp() As EventString
        Set(ByVal value As EventString)
            _keyUp = value
        End Set
    End Property
    Private _keyUp As EventString
    <PropertyOrder(35.1), IsEventProperty(True), Category("N.杂项"), HelpID("2210"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("向图片列或文件列添加文件的时候执行。")> Public WriteOnly Property BeforeAttachFile() As EventString
        Set(ByVal value As EventString)
            _beforeAttachFile = value
        End Set
    End Property
    Private _beforeAttachFile As EventString
    <PropertyOrder(36), IsEventProperty(True), Category("N.杂项"), HelpID("0662"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("显示快捷菜单之前执行，可以在此禁止显示快捷菜单，或更改要显示的快捷菜单。")> Public WriteOnly Property BeforeShowContextMenu() As EventString
        Set(ByVal value As EventString)
            _beforeShowContextMenu = value
        End Set
    End Property
    Private _beforeShowContextMenu As EventString

    ''' <summary>
    ''' This is the last script slot, and _afterScroll below is the last instance field in the
    ''' class.
    ''' </summary>
    <PropertyOrder(40), Category("N.杂项"), IsEventProperty(True), HelpID("2357"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), Description("滚动表格后执行")> Public WriteOnly Property AfterScroll() As EventString
        Set(ByVal value As EventString)
            _afterScroll = value
        End Set
    End Property
    Private _afterScroll As EventString

    ''' <summary>
    ''' Runs at most once per application domain, before the first instance is constructed; creating
    ''' further instances does not run it again. If Startup throws, the runtime wraps the error in
    ''' TypeInitializationException. Every later attempt to use ProjectProperty in that domain then
    ''' throws as well, so a failing Startup leaves the class unusable until the process restarts.
    ''' </summary>
    Shared Sub New()
        ' Global anchors the lookup at the root namespace. Without it, the name would first be
        ' searched inside the enclosing Evvivia namespace, and a member there with the same
        ' name would be picked instead.
        Global.Evvivia_core.Startup()
    End Sub

End Class
