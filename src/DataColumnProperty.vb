Imports System.ComponentModel
Imports System.Drawing.Design
Imports Evvivia.Components
Imports Evvivia.Events

''' <summary>
''' Property-grid wrapper around one DataCol. Each WriteOnly setter writes straight through to the
''' column, with no pending copy and no commit step. With no getter, this sheet cannot read those
''' values back from DataCol.
''' </summary>
<TypeConverter(GetType(PropertySorter))> _
Friend Class DataColumnProperty
    ''' <summary>
    ''' Every setter below targets this column. Reassigning it sends later edits to a different
    ''' column.
    ''' </summary>
    Friend DataCol As DataCol
    ''' <summary>
    ''' Only stores the reference and reads nothing from the column, so no grid value is preloaded
    ''' from it here.
    ''' </summary>
    Sub New(ByVal col As DataCol)
        ' No check for Nothing happens here. If col is Nothing, every WriteOnly setter below
        ' throws NullReferenceException the first time it is assigned, while the auto-implemented
        ' properties still work.
        DataCol = col

    End Sub

    ''' <summary>
    ''' Auto-implemented and hidden from the grid. The value stays in this object's backing field
    ''' and is never passed to DataCol, so it starts as Nothing until code assigns it.
    ''' </summary>
    <Browsable(False)> _
    Public Property Caption() As String

    ''' <summary>
    ''' DefaultValue only tells the grid which value counts as unchanged. It assigns nothing to
    ''' DataCol, so a column keeps whatever value DataCol itself holds until the user edits it.
    ''' </summary>
    <DefaultValue(True)> _
    <PropertyOrder(0)> _
    <DisplayName("允许编辑")> _
    <Category("基本属性")> _
    Public WriteOnly Property AllowEdit() As Boolean
        Set(ByVal Value As Boolean)
            ' The assignment reaches DataCol at the moment the setter runs. Nothing on this object
            ' records the previous value, so undoing an edit means writing the old value again.
            DataCol.AllowEdit = Value
        End Set
    End Property


    ''' <summary>
    ''' Order keys compare as numbers: 0.11 lies between 0.1 and 0.2, so fractions let an item slot
    ''' between neighbours without renumbering the rest.
    ''' </summary>
    <PropertyOrder(0.1)> _
    <DefaultValue(False)> _
    <DisplayName("禁止重复")> _
    <Category("基本属性")> _
    Public WriteOnly Property Unique() As Boolean
        Set(ByVal Value As Boolean)
            DataCol.Unique = Value
        End Set
    End Property

    ''' <summary>
    ''' The text is handed to DataCol as typed. No conversion to the column's data type happens in
    ''' this setter.
    ''' </summary>
    <PropertyOrder(0.11)> _
    <DisplayName("默认值")> _
    <Category("基本属性")> _
    Public WriteOnly Property DefaultValue() As String
        Set(ByVal Value As String)
            DataCol.DefaultValue = Value
        End Set
    End Property

    ''' <summary>
    ''' The enum replaces a plain Boolean, so the grid can hold a third, Default state besides on
    ''' and off. DefaultValue marks BooleanEnum.Default as unchanged, and the chosen member is
    ''' written to DataCol.ImeMode as is.
    ''' </summary>
    <Category("基本属性")> _
    <PropertyOrder(0.2)> _
    <System.ComponentModel.DefaultValue(BooleanEnum.Default)> _
    <Description("选择本列时，是否自动关闭或打开中文输入模式，等于模拟Shift健。")> _
    <DisplayName("中文输入")> _
    Public WriteOnly Property ImeMode() As BooleanEnum
        Set(ByVal value As BooleanEnum)
            DataCol.ImeMode = value
        End Set
    End Property

    ''' <summary>
    ''' The mask text is passed through unchecked. An empty string is written the same way as any
    ''' other text, and whatever parses the mask lives behind DataCol.EditMask.
    ''' </summary>
    <Category("基本属性")> _
    <DisplayName("输入掩码")> _
    <PropertyOrder(2)> _
    Public WriteOnly Property EditMask() As String
        Set(ByVal value As String)
            DataCol.EditMask = value
        End Set
    End Property

    ''' <summary>
    ''' TextAlign and TextAlignFixed share one enum but write separate DataCol members. Going by
    ''' their display names, one aligns the cell data and the other the header.
    ''' </summary>
    <Category("基本属性")> _
    <DefaultValue(TextAlignEnum.Default)> _
    <DisplayName("数据对齐")> _
    <PropertyOrder(4)> _
    Public WriteOnly Property TextAlign() As TextAlignEnum
        Set(ByVal value As TextAlignEnum)
            DataCol.TextAlign = value
        End Set
    End Property

    <Category("基本属性")> _
    <DefaultValue(TextAlignEnum.Default)> _
    <DisplayName("标题对齐")> _
    <PropertyOrder(5)> _
    Public WriteOnly Property TextAlignFixed() As TextAlignEnum
        Set(ByVal value As TextAlignEnum)
            DataCol.TextAlignFixed = value
        End Set
    End Property

    ''' <summary>
    ''' Key 6 lies in a different category from key 6 under 列表项目. Numbers only need to be distinct
    ''' among items that are sorted together.
    ''' </summary>
    <Category("记录窗口")> _
    <DisplayName("缩写标题")> _
    <PropertyOrder(6)> _
    <Description("在记录窗口显示的缩写标题。")> _
    Public WriteOnly Property ShortCaption() As String
        Set(ByVal value As String)
            DataCol.ShortCaption = value
        End Set
    End Property

    ''' <summary>
    ''' Auto-implemented, unlike the write-through properties around it, so its value lives in this
    ''' object's backing field.
    ''' </summary>
    <Category("记录窗口")> _
    <DisplayName("行高倍数")> _
    <PropertyOrder(6.1)> _
    Public Property RecordRowHeight() As Integer

    ''' <summary>
    ''' BooleanEnum again allows a Default state beside explicit on and off. The selection goes to
    ''' DataCol.ShowInRecordGrid unchanged.
    ''' </summary>
    <PropertyOrder(7)> _
    <Category("记录窗口")> _
    <Description("是否在记录窗口显示此列。")> _
    <DisplayName("在记录窗口显示")> _
    <DefaultValue(BooleanEnum.Default)> _
    Public WriteOnly Property ShowInRecordGrid() As BooleanEnum
        Set(ByVal value As BooleanEnum)
            DataCol.ShowInRecordGrid = value
        End Set
    End Property

    ''' <summary>
    ''' The property name is spelled UsetBuildInEditor here and in DataCol. A rename must change
    ''' both sides together.
    ''' </summary>
    <Category("基本属性")> _
    <Description("对于日期列或者数值列，是否自动显示下拉日历或下拉计算器来输入数据。")> _
    <DefaultValue(False)> _
    <DisplayName("使用内置输入器")> _
    <PropertyOrder(9)> _
    Public WriteOnly Property UsetBuildInEditor() As Boolean
        Set(ByVal value As Boolean)
            DataCol.UsetBuildInEditor = value
        End Set
    End Property


    ''' <summary>
    ''' Key 20 follows BooleanFormat's 21 in numeric order only within this category. The selected
    ''' enum member is written to DataCol.DateTimeFormat.
    ''' </summary>
    <Category("基本属性")> _
    <DefaultValue(DateTimeFormatEnum.Default)> _
    <PropertyOrder(20)> _
    <DisplayName("日期时间格式")> _
    Public WriteOnly Property DateTimeFormat() As DateTimeFormatEnum
        Set(ByVal value As DateTimeFormatEnum)
            DataCol.DateTimeFormat = value
        End Set
    End Property


    ''' <summary>
    ''' The example 男;女 holds two display texts split by ;, unlike the list properties further down,
    ''' which split on |. The string is not parsed in this setter.
    ''' </summary>
    <Category("基本属性")> _
    <Description("设置逻辑值的字符显示，例如：男;女")> _
    <DisplayName("逻辑格式")> _
    <PropertyOrder(21)> _
    Public WriteOnly Property BooleanFormat() As String
        Set(ByVal value As String)
            DataCol.BooleanFormat = value
        End Set
    End Property

    ''' <summary>
    ''' Keys in this category run 8.1, 8.11 … 8.15, 8.2, 8.21, 8.3, 8.4. As numbers 8.15 &lt; 8.2,
    ''' so the remote-file fields come after ExtendColumnType and before Separator.
    ''' </summary>
    <Category("扩展")> _
    <DisplayName("扩展列类型")> _
    <PropertyOrder(8.1)> _
    <System.ComponentModel.DefaultValue(ExtendColumnTypeEnum.None)> _
    Public WriteOnly Property ExtendColumnType() As ExtendColumnTypeEnum
        Set(ByVal value As ExtendColumnTypeEnum)
            DataCol.ExtendColumnType = value
        End Set
    End Property

    ''' <summary>
    ''' Remote is a separate flag from Host, Account, Password and RootDir. Each of the five setters
    ''' writes only its own DataCol member, so filling in Host does not turn Remote on.
    ''' </summary>
    <Category("扩展")> _
    <DisplayName("远程文件")> _
    <PropertyOrder(8.11)> _
    <System.ComponentModel.DefaultValue(False)> _
    Public WriteOnly Property Remote() As Boolean
        Set(ByVal value As Boolean)
            DataCol.Remote = value
        End Set
    End Property

    ''' <summary>
    ''' The host text is stored as typed. No format check or trimming happens here.
    ''' </summary>
    <Category("扩展")> _
    <DisplayName("服务器地址")> _
    <PropertyOrder(8.12)> _
    Public WriteOnly Property Host() As String
        Set(ByVal value As String)
            DataCol.Host = value
        End Set
    End Property

    <Category("扩展")> _
    <DisplayName("用户名")> _
    <PropertyOrder(8.13)> _
    Public WriteOnly Property Account() As String
        Set(ByVal value As String)
            DataCol.Account = value
        End Set
    End Property

    ''' <summary>
    ''' There is no getter, so this sheet cannot return the stored password. The typed text goes to
    ''' DataCol as given.
    ''' </summary>
    <Category("扩展")> _
    <DisplayName("用户密码")> _
    <PropertyOrder(8.14)> _
    Public WriteOnly Property Password() As String
        Set(ByVal value As String)
            DataCol.Password = value
        End Set
    End Property

    ''' <summary>
    ''' RootDir is the last remote-file field, at key 8.15. Its value goes to DataCol.RootDir
    ''' unchanged.
    ''' </summary>
    <Category("扩展")> _
    <DisplayName("根目录")> _
    <PropertyOrder(8.15)> _
    Public WriteOnly Property RootDir() As String
        Set(ByVal value As String)
            DataCol.RootDir = value
        End Set
    End Property

    ''' <summary>
    ''' Auto-implemented, so nothing reaches DataCol. DefaultValue(",") only tells the grid that a
    ''' comma counts as unchanged. The backing field itself starts as Nothing, not ",", because the
    ''' property has no initializer.
    ''' </summary>
    <DisplayName("多值分隔符")> _
    <Category("扩展")> _
    <DefaultValue(",")> _
    <PropertyOrder(8.2)> _
    Public Property Separator() As String


    ''' <summary>
    ''' The grid name FolderName maps to DataCol.DefaultFolder. Trace DefaultFolder, not FolderName,
    ''' to find where it is used.
    ''' </summary>
    <DisplayName("存放目录")> _
    <Category("扩展")> _
    <Description("指定文件或者图片列附件的存放目录名称！")> _
    <PropertyOrder(8.21)> _
    <Editor(GetType(FolderSelector), GetType(UITypeEditor))> _
    Public WriteOnly Property FolderName() As String
        Set(ByVal Value As String)
            DataCol.DefaultFolder = Value
        End Set
    End Property

    ''' <summary>
    ''' AutoCopyAttachFile and AutoDeleteAttachFile both use key 8.3, so their order keys do not
    ''' separate them. Each writes its own DataCol member.
    ''' </summary>
    <Category("扩展")> _
    <DisplayName("自动复制附件")> _
    <PropertyOrder(8.3)> _
    <DefaultValue(1)> _
    <Description("在文件列或者图片列中，增加项目的时候，是否自动将该项目对应的文件复制到本地。")> _
    Public WriteOnly Property AutoCopyAttachFile() As BooleanEnum
        Set(ByVal value As BooleanEnum)
            DataCol.AutoCopyAttachFile = value
        End Set
    End Property

    ''' <summary>
    ''' The description limits this setting to files that were copied locally, which ties it to
    ''' AutoCopyAttachFile. This setter only writes DataCol.AutoDeleteAttachFile and does not check
    ''' that link.
    ''' </summary>
    <Category("扩展")> _
    <DisplayName("自动删除附件")> _
    <PropertyOrder(8.3)> _
    <DefaultValue(BooleanEnum.Default)> _
    <Description("在文件列或者图片列中，删除某项目的时候，是否自动删除该项目对应的文件，该属性仅对复制到本地的文件有效")> _
    Public WriteOnly Property AutoDeleteAttachFile() As BooleanEnum
        Set(ByVal value As BooleanEnum)
            DataCol.AutoDeleteAttachFile = value
        End Set
    End Property

    ''' <summary>
    ''' The examples follow the file dialog Filter syntax of label|pattern pairs. The first example
    ''' has two pairs, so it has four segments split by |. Within one pattern, extensions are joined
    ''' by ;.
    ''' </summary>
    <Category("扩展")> _
    <DisplayName("文件类型筛选")> _
    <PropertyOrder(8.4)> _
    <Description("例如文本文件：Text files (*.txt)|*.txt|All files (*.*)|*.*" & vbCrLf & "筛选图片文件：Image Files(*.BMP;*.JPG;*.GIF)|*.BMP;*.JPG;*.GIF|All files (*.*)|*.*")> _
    Public WriteOnly Property FileFilter() As String
        Set(ByVal value As String)
            DataCol.FileFilter = value
        End Set
    End Property

#Region "数字格式"
    ''' <summary>
    ''' Per its description, existing values keep their digits and only new input loses extra
    ''' places. With 2, entering 3.14159 keeps 3.14.
    ''' </summary>
    <Category("数值格式")> _
    <DefaultValue(4)> _
    <PropertyOrder(1)> _
    <DisplayName("最大小数位数")> _
    <Description("表中允许显示的最大小数位数，此设置不会影响现有数据的值，而对于新输入的数据，将删除多余的小数部分。")> _
    Public WriteOnly Property Decimals() As Integer
        Set(ByVal value As Integer)
            DataCol.Decimals = value
        End Set
    End Property

    ''' <summary>
    ''' Worked case: with the default Decimals of 4 and FixedDecimals True, the description implies
    ''' 1.5 is padded to 1.5000. With FixedDecimals False it stays 1.5.
    ''' </summary>
    <Category("数值格式")> _
    <DefaultValue(False)> _
    <PropertyOrder(1.1)> _
    <DisplayName("固定小数位数")> _
    <Description("当数据的实际小数位数小于""最大小数位数""的设置值时，是否用0补充。")> _
    Public WriteOnly Property FixedDecimals() As Boolean
        Set(ByVal value As Boolean)
            DataCol.FixedDecimals = value
        End Set
    End Property

    ''' <summary>
    ''' Combined with Decimals 2 and FixedDecimals True, the descriptions imply 1.5 shows as 001.50.
    ''' </summary>
    <Category("数值格式")> _
    <DefaultValue(0)> _
    <PropertyOrder(1.2)> _
    <DisplayName("固定整数位数")> _
    <Description("设置在小数点左边固定显示的整数位数，例如此属性设为3，数值1将显示为""001""。默认值为0，表示不固定。")> _
    Public WriteOnly Property FixedDigits() As Integer
        Set(ByVal value As Integer)
            DataCol.FixedDigits = value
        End Set
    End Property

    ''' <summary>
    ''' Key 2 in this category does not collide with EditMask's key 2, which is under 基本属性.
    ''' </summary>
    <Category("数值格式")> _
    <PropertyOrder(2)> _
    <DefaultValue(False)> _
    <DisplayName("显示千位分隔符")> _
    Public WriteOnly Property ThousandSeparator() As Boolean
        Set(ByVal value As Boolean)
            DataCol.ThousandSeparator = value
        End Set
    End Property


    ''' <summary>
    ''' Each display-format flag in this region writes its own DataCol member. No setter here clears
    ''' another flag, so exclusivity between styles, if any, is left to DataCol.
    ''' </summary>
    <Category("数值格式")> _
    <DefaultValue(False)> _
    <PropertyOrder(3)> _
    <DisplayName("按百分比格式显示")> _
    Public WriteOnly Property PercentStyle() As Boolean
        Set(ByVal value As Boolean)
            DataCol.PercentStyle = value
        End Set
    End Property

    ''' <summary>
    ''' ShowCurrencySymbol and CurrencySymbol are independent. Setting a custom symbol does not
    ''' switch this flag on.
    ''' </summary>
    <Category("数值格式")> _
    <DefaultValue(False)> _
    <PropertyOrder(4)> _
    <DisplayName("显示货币符号")> _
    Public WriteOnly Property ShowCurrencySymbol() As Boolean
        Set(ByVal value As Boolean)
            DataCol.ShowCurrencySymbol = value
        End Set
    End Property

    ''' <summary>
    ''' The symbol text is stored as typed. An empty string is written like any other value.
    ''' </summary>
    <Category("数值格式")> _
    <PropertyOrder(5)> _
    <DisplayName("自定义货币符号")> _
    <Description("货币符号默认为人民币符号，可利用此属性设置为其他货币符号。")> _
    Public WriteOnly Property CurrencySymbol() As String
        Set(ByVal value As String)
            DataCol.CurrencySymbol = value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' The docking settings, keys 15 to 21, each write one DataCol member. The enum's Default
    ''' member is the value the grid treats as unchanged.
    ''' </summary>
    <Category("停靠")> _
    <DisplayName("停靠位置")> _
    <PropertyOrder(15)> _
    <System.ComponentModel.DefaultValue(DockAreaEnum.Default)> _
    Public WriteOnly Property DockArea() As DockAreaEnum
        Set(ByVal Value As DockAreaEnum)
            DataCol.DockArea = Value
        End Set
    End Property

    <Category("停靠")> _
    <DisplayName("独立停靠")> _
    <PropertyOrder(16)> _
    <System.ComponentModel.DefaultValue(False)> _
    Public WriteOnly Property DockTitle() As Boolean
        Set(ByVal Value As Boolean)
            DataCol.DockTitle = Value
        End Set
    End Property

    ''' <summary>
    ''' DefaultValue(True) matches the description's wording about opening with the project. Only
    ''' the value the user picks is written to DataCol.AutoOpen.
    ''' </summary>
    <Category("停靠")> _
    <DisplayName("自动打开")> _
    <PropertyOrder(17)> _
    <Description("打开项目的时候，是否自动打开此列窗口！")> _
    <System.ComponentModel.DefaultValue(True)> _
    Public WriteOnly Property AutoOpen() As Boolean
        Set(ByVal Value As Boolean)
            DataCol.AutoOpen = Value
        End Set
    End Property

    <Category("停靠")> _
    <DisplayName("自动隐藏")> _
    <PropertyOrder(18)> _
    <System.ComponentModel.DefaultValue(False)> _
    Public WriteOnly Property AutoHide() As Boolean
        Set(ByVal Value As Boolean)
            DataCol.AutoHide = Value
        End Set
    End Property

    ''' <summary>
    ''' ShowCaption and AllowClose both treat True as unchanged. Each writes only its own DataCol
    ''' flag.
    ''' </summary>
    <Category("停靠")> _
    <DisplayName("显示标题")> _
    <PropertyOrder(19)> _
    <System.ComponentModel.DefaultValue(True)> _
    Public WriteOnly Property ShowCaption() As Boolean
        Set(ByVal Value As Boolean)
            DataCol.ShowCaption = Value
        End Set
    End Property

    <Category("停靠")> _
    <DisplayName("允许关闭")> _
    <PropertyOrder(20)> _
    <System.ComponentModel.DefaultValue(True)> _
    Public WriteOnly Property AllowClose() As Boolean
        Set(ByVal Value As Boolean)
            DataCol.AllowClose = Value
        End Set
    End Property

    ''' <summary>
    ''' Stored as DataCol.CustomImage. Per the description, a change shows only after the window is
    ''' reopened.
    ''' </summary>
    <Category("停靠")> _
    <DisplayName("自定义图标")> _
    <PropertyOrder(21)> _
    <Description("此属性需要重新打开窗口才会生效！")> _
    <Editor(GetType(ImageSelector), GetType(UITypeEditor))> _
    Public WriteOnly Property DockImage() As String
        Set(ByVal Value As String)
            DataCol.CustomImage = Value
        End Set
    End Property

    Private mText As String

    ''' <summary>
    ''' MergableProperty(False) hides this item when the grid shows several objects at once, so list
    ''' settings are edited for one column at a time.
    ''' </summary>
    <Category("列表项目")> _
    <PropertyOrder(6)> _
    <DisplayName("允许直接输入")> _
    <Description("允许用户直接输入不在列表项目中的值")> _
    <System.ComponentModel.DefaultValue(True)> _
    <MergableProperty(False)> _
    Public WriteOnly Property AllowEditValue() As Boolean
        Set(ByVal Value As Boolean)
            DataCol.AllowEditValue = Value
        End Set
    End Property


    ''' <summary>
    ''' The assist setting is stored separately from AllowEditValue, and neither setter changes the
    ''' other.
    ''' </summary>
    <Category("列表项目")> _
    <DisplayName("启用输入助手")> _
    <PropertyOrder(6.1)> _
    <System.ComponentModel.DefaultValue(False)> _
    <Description("在手工输入的时候，是否提供相似项目协助用户完成输入。")> _
    <MergableProperty(False)> _
    Public WriteOnly Property AutoComplete() As Boolean
        Set(ByVal Value As Boolean)
            DataCol.AutoComplete = Value
        End Set
    End Property
    ''' <summary>
    ''' Items are separated by |, so 博士|硕士|本科 yields three choices.
    ''' </summary>
    <Category("列表项目")> _
    <DisplayName("自定义项目")> _
    <PropertyOrder(1)> _
    <Description("可将常见值设置在列表项目中，输入的时候会自动出现一个下拉列表框，供用户选择，不同的值之间用符号|隔开，例如：博士|硕士|本科")> _
    <Editor(GetType(CombolistEditor), GetType(UITypeEditor))> _
    Public WriteOnly Property ComboList() As String
        Set(ByVal Value As String)
            DataCol.ComboList = Value
        End Set
    End Property

    ''' <summary>
    ''' Auto-implemented like DataSource and ValueMember, so the chosen name is held in this
    ''' object's backing field.
    ''' </summary>
    <Category("列表项目")> _
    <DisplayName("显示列")> _
    <PropertyOrder(3)> _
    <TypeConverter(GetType(DataColumnSelecter))> _
    <MergableProperty(False)> _
    Public Property DisplayMember() As String

    ''' <summary>
    ''' Auto-implemented like DisplayMember, so the chosen name stays in this object and is not sent
    ''' to DataCol. The DataColumnSelecter converter shapes only how the grid edits the text.
    ''' </summary>
    <Category("列表项目")> _
    <DisplayName("取值列")> _
    <PropertyOrder(4)> _
    <TypeConverter(GetType(DataColumnSelecter))> _
    <MergableProperty(False)> _
    Public Property ValueMember() As String

    ''' <summary>
    ''' The FileFilter attribute holds a single label|pattern pair, so it splits into two segments.
    ''' OpenFileSelector edits the chosen path, which is written to DataCol.TreeFile.
    ''' </summary>
    <PropertyOrder(1)> _
    <Category("目录树列表")> _
    <FileFilter("目录树文件(*.foxtr)|*.foxtr")> _
    <Editor(GetType(OpenFileSelector), GetType(UITypeEditor))> _
    <DisplayName("目录树文件")> Public WriteOnly Property TreeFile() As String
        Set(ByVal Value As String)
            DataCol.TreeFile = Value
        End Set
    End Property

    ''' <summary>
    ''' The grid name TreeDataTable maps to DataCol.TreeSourceTable. Trace TreeSourceTable, not
    ''' TreeDataTable, to find where it is used.
    ''' </summary>
    <PropertyOrder(2)> _
    <Category("目录树列表")> _
    <TypeConverter(GetType(DataTableSelector))> _
    <Description("根据此表数据生成目录树")> _
    <DisplayName("目录树表")> Public WriteOnly Property TreeDataTable() As String
        Set(ByVal Value As String)
            DataCol.TreeSourceTable = Value
        End Set
    End Property

    ''' <summary>
    ''' The column lists in this category are |-separated names, so 产品|客户 names two columns.
    ''' </summary>
    <PropertyOrder(3)> _
    <Category("目录树列表")> _
    <Editor(GetType(DataColumnsSelector), GetType(UITypeEditor))> _
    <Description("指定用于生成目录树的列，不同的列用符号""|""隔开，例如: 产品|客户")> _
    <DisplayName("目录树列")> Public WriteOnly Property TreeBuildCols() As String
        Set(ByVal Value As String)
            DataCol.TreeBuildCols = Value
        End Set
    End Property

    ''' <summary>
    ''' The source list and the receive list below are stored as two separate strings. Nothing here
    ''' checks that they name the same number of columns.
    ''' </summary>
    <PropertyOrder(4)> _
    <Category("目录树列表")> _
    <Editor(GetType(DataColumnsSelector), GetType(UITypeEditor))> _
    <Description("指定用于提交数据的列，不同的列用符号""|""隔开，例如: 产品|客户")> _
    <DisplayName("数据来源列")> Public WriteOnly Property TreeSourceCols() As String
        Set(ByVal Value As String)
            DataCol.TreeSourceCols = Value
        End Set
    End Property

    ''' <summary>
    ''' TreeReceiveCols goes to DataCol.TreeReceiveCols as typed, with the same |-separated form as
    ''' TreeSourceCols.
    ''' </summary>
    <PropertyOrder(5)> _
    <Category("目录树列表")> _
    <Editor(GetType(DataColumnsSelector), GetType(UITypeEditor))> _
    <Description("指定用于接收数据的列，不同的列用符号""|""隔开，例如: 产品|客户")> _
    <DisplayName("数据接收列")> Public WriteOnly Property TreeReceiveCols() As String
        Set(ByVal Value As String)
            DataCol.TreeReceiveCols = Value
        End Set
    End Property

    ''' <summary>
    ''' The display name matches DataFilter's, but the category differs and the value goes to
    ''' DataCol.TreeFilter, not DataCol.DataFilter.
    ''' </summary>
    <PropertyOrder(5.1)> _
    <Category("目录树列表")> _
    <DisplayName("过滤条件")> Public WriteOnly Property TreeFilter() As String
        Set(ByVal Value As String)
            DataCol.TreeFilter = Value
        End Set
    End Property

    ''' <summary>
    ''' Writes DataCol.DropDownWidth rather than a tree-specific member, so anything else that sets
    ''' the column's DropDownWidth also changes this width.
    ''' </summary>
    <PropertyOrder(6)> _
    <DefaultValue(0)> _
    <OnlyForDesigner(True)> _
    <Category("目录树列表")> _
    <DisplayName("目录树宽度")> Public WriteOnly Property TreeWidth() As Integer
        Set(ByVal Value As Integer)
            DataCol.DropDownWidth = Value
        End Set
    End Property

    ''' <summary>
    ''' Shares DataCol.DropDownHeight in the same way TreeWidth shares the width.
    ''' </summary>
    <PropertyOrder(7)> _
    <DefaultValue(0)> _
    <OnlyForDesigner(True)> _
    <Category("目录树列表")> _
    <DisplayName("目录树高度")> Public WriteOnly Property TreeHeight() As Integer
        Set(ByVal Value As Integer)
            DataCol.DropDownHeight = Value
        End Set
    End Property

    ''' <summary>
    ''' VB strings have no escape sequences, so "\"c is a single backslash character.
    ''' </summary>
    <PropertyOrder(8)> _
    <DefaultValue("\"c)> _
    <Category("目录树列表")> _
    <DisplayName("路径分割符")> Public WriteOnly Property TreePathSeparator() As Char
        Set(ByVal Value As Char)
            DataCol.TreePathSeparator = Value
        End Set
    End Property

    ''' <summary>
    ''' Paired with TreeContentSeparator below. This flag and that character are written to separate
    ''' DataCol members and are not checked against each other here.
    ''' </summary>
    <PropertyOrder(9)> _
    <DefaultValue(False)> _
    <Category("目录树列表")> _
    <DisplayName("分割内容")> Public WriteOnly Property TreeSeparateContent() As Boolean
        Set(ByVal Value As Boolean)
            DataCol.TreeSeparateContent = Value
        End Set
    End Property

    ''' <summary>
    ''' The default | matches the separator used by the column lists above.
    ''' </summary>
    <PropertyOrder(10)> _
    <DefaultValue("|"c)> _
    <Category("目录树列表")> _
    <DisplayName("内容分割符")> Public WriteOnly Property TreeContentSeparator() As Char
        Set(ByVal Value As Char)
            DataCol.TreeContentSeparator = Value
        End Set
    End Property

    ''' <summary>
    ''' Auto-implemented. The table name chosen through DataTableSelector stays in this object's
    ''' backing field and is not written to DataCol.
    ''' </summary>
    <PropertyOrder(2)> _
    <Category("列表项目")> _
    <DisplayName("数据表")> _
    <Description("候选项目来源表")> _
    <TypeConverter(GetType(DataTableSelector))> _
    <MergableProperty(False)> _
    Public Property DataSource() As String

    ''' <summary>
    ''' The expression goes to DataCol.DataFilter unchanged. ExpressionEditor only helps compose the
    ''' text in the grid.
    ''' </summary>
    <PropertyOrder(5)> _
    <Category("列表项目")> _
    <DisplayName("过滤条件")> _
    <Description("下拉列表来自于数据表时，可用此属性设置过滤条件！")> _
    <Editor(GetType(ExpressionEditor), GetType(UITypeEditor))> _
    <MergableProperty(False)> _
    Public WriteOnly Property DataFilter() As String
        Set(ByVal Value As String)
            DataCol.DataFilter = Value
        End Set
    End Property

    ''' <summary>
    ''' It uses the same DataColumnSelecter converter as DisplayMember and ValueMember. Unlike those
    ''' two, it writes through to DataCol.DataSort.
    ''' </summary>
    <PropertyOrder(5.1)> _
    <Category("列表项目")> _
    <DisplayName("排序方式")> _
    <Description("用于设置下拉列表行的排序方式！")> _
    <TypeConverter(GetType(DataColumnSelecter))> _
    <MergableProperty(False)> _
    Public WriteOnly Property DataSort() As String
        Set(ByVal Value As String)
            DataCol.DataSort = Value
        End Set
    End Property

    ''' <summary>
    ''' MultiColumn and ColumnWidth are stored independently. A ColumnWidth of 0, the default, is
    ''' written as is.
    ''' </summary>
    <PropertyOrder(7)> _
    <Category("列表项目")> _
    <DisplayName("多列显示")> _
    <Description("是否分多列显示项目。")> _
    <System.ComponentModel.DefaultValue(False)> _
    <MergableProperty(False)> _
    Public WriteOnly Property MultiColumn() As Boolean
        Set(ByVal Value As Boolean)
            DataCol.MultiColumn = Value
        End Set
    End Property

    <PropertyOrder(8)> _
    <Category("列表项目")> _
    <DisplayName("每列宽度")> _
    <Description("设置多列显示时，各列的宽度。")> _
    <System.ComponentModel.DefaultValue(0)> _
    <MergableProperty(False)> _
    Public WriteOnly Property ColumnWidth() As Integer
        Set(ByVal Value As Integer)
            DataCol.ColumnWidth = Value
        End Set
    End Property

    ''' <summary>
    ''' Auto-implemented, so this value lives only in this object. It is not linked to TreeWidth,
    ''' which writes DataCol.DropDownWidth. Setting one here leaves the other untouched.
    ''' </summary>
    <PropertyOrder(10)> _
    <Category("列表项目")> _
    <DisplayName("下拉宽度")> _
    <Description("指定下拉列表的宽度，设为0使用默认宽度")> _
    <System.ComponentModel.DefaultValue(0)> _
    <MergableProperty(False)> _
    Public Property DropDownWidth() As Integer

    ''' <summary>
    ''' Same split as DropDownWidth: this backing field and DataCol.DropDownHeight, which TreeHeight
    ''' writes, are separate stores.
    ''' </summary>
    <PropertyOrder(11)> _
    <Category("列表项目")> _
    <DisplayName("下拉高度")> _
    <Description("指定下拉列表的高度，设为0使用默认高度")> _
    <System.ComponentModel.DefaultValue(0)> _
    <MergableProperty(False)> _
    Public Property DropDownHeight() As Integer

    ''' <summary>
    ''' DefaultValue(11) marks 11 as unchanged, but the auto-implemented backing field starts at 0.
    ''' The grid therefore sees 0 as a changed value until 11 is assigned.
    ''' </summary>
    <PropertyOrder(12)> _
    <Category("列表项目")> _
    <DisplayName("最多显示项目数")> _
    <Description("每次最多显示的下拉项目数，超出范围的项目需要滚动才能显示")> _
    <System.ComponentModel.DefaultValue(11)> _
    <MergableProperty(False)> _
    Public Property MaxDropDownItems() As Integer

    ''' <summary>
    ''' Keys 7 to 9 in 字典 come after the same numbers in other categories only by category grouping.
    ''' The selected enum member goes to DataCol.DataMapType.
    ''' </summary>
    <PropertyOrder(7)> _
    <Category("字典")> _
    <DisplayName("数据字典")> _
    <Description("通过数据字典，可将数据显示为描述性的文本。")> _
    <DefaultValue(DataMapTypeEnum.None)> _
    Public WriteOnly Property DataMapType() As DataMapTypeEnum
        Set(ByVal Value As DataMapTypeEnum)
            DataCol.DataMapType = Value
        End Set
    End Property

    <PropertyOrder(8)> _
    <Category("字典")> _
    <DisplayName("图形字典")> _
    <Description("通过图片字典，可将数据显示为图形")> _
    <DefaultValue(ImageMapTypeEnum.None)> _
    Public WriteOnly Property ImageMapType() As ImageMapTypeEnum
        Set(ByVal Value As ImageMapTypeEnum)
            DataCol.ImageMapType = Value
        End Set
    End Property

    ''' <summary>
    ''' Per its description, this flag matters only when an image map is set. The setter writes it
    ''' regardless of ImageMapType.
    ''' </summary>
    <PropertyOrder(9)> _
    <Category("字典")> _
    <DisplayName("文本和图形")> _
    <Description("如果设置了图形字典，在单元格中是同时显示文字和图形，还是仅仅显示图形。")> _
    <DefaultValue(True)> _
    Public WriteOnly Property ImageAndText() As Boolean
        Set(ByVal Value As Boolean)
            DataCol.ImageAndText = Value
        End Set
    End Property

    ''' <summary>
    ''' Browsable(False) keeps this and the following map settings out of the grid. They change only
    ''' when code assigns them on this object.
    ''' </summary>
    <Browsable(False)> _
    <DefaultValue("")> _
    Public WriteOnly Property DataMap() As String
        Set(ByVal Value As String)
            DataCol.DataMap = Value
        End Set
    End Property

    ''' <summary>
    ''' Hidden like DataMap, and written to DataCol.ImageMap unchanged.
    ''' </summary>
    <DefaultValue("")> _
    <Browsable(False)> _
    Public WriteOnly Property ImageMap() As String
        Set(ByVal Value As String)
            DataCol.ImageMap = Value
        End Set
    End Property

    <DefaultValue("")> _
    <Browsable(False)> _
    Public WriteOnly Property DataMapTable() As String
        Set(ByVal Value As String)
            DataCol.DataMapTable = Value
        End Set
    End Property

    <DefaultValue("")> _
    <Browsable(False)> _
    Public WriteOnly Property DataMapListColumns() As String
        Set(ByVal Value As String)
            DataCol.DataMapListColumns = Value
        End Set
    End Property

    <DefaultValue("")> _
    <Browsable(False)> _
    Public WriteOnly Property DataMapValueColumn() As String
        Set(ByVal Value As String)
            DataCol.DataMapValueColumn = Value
        End Set
    End Property

    ''' <summary>
    ''' DataMapListColumn is a different member from DataMapListColumns above, which differs only by
    ''' the final s. Each writes its own DataCol member.
    ''' </summary>
    <DefaultValue("")> _
    <Browsable(False)> _
    Public WriteOnly Property DataMapListColumn() As String
        Set(ByVal Value As String)
            DataCol.DataMapListColumn = Value
        End Set
    End Property

    <DefaultValue("")> _
    <Browsable(False)> _
    Public WriteOnly Property DataMapFilter() As String
        Set(ByVal Value As String)
            DataCol.DataMapFilter = Value
        End Set
    End Property

    <DefaultValue("")> _
    <Browsable(False)> _
    Public WriteOnly Property DataMapSort() As String
        Set(ByVal Value As String)
            DataCol.DataMapSort = Value
        End Set
    End Property

    <DefaultValue("")> _
    <Browsable(False)> _
    Public WriteOnly Property MultiDataMap() As String
        Set(ByVal Value As String)
            DataCol.MultiDataMap = Value
        End Set
    End Property

    <DefaultValue(False)> _
    <Browsable(False)> _
    Public WriteOnly Property MultiDataMapAutoKeys() As Boolean
        Set(ByVal Value As Boolean)
            DataCol.MultiDataMapAutoKeys = Value
        End Set
    End Property

    ''' <summary>
    ''' DataMapDisplayCol and DataMapValueCol are plain integers with no range check here. Negative
    ''' or out-of-range numbers pass straight to DataCol.
    ''' </summary>
    <DefaultValue(0)> _
    <Browsable(False)> _
    Public WriteOnly Property MultiDataMapDisplayCol() As Integer
        Set(ByVal Value As Integer)
            DataCol.MultiDataMapDisplayCol = Value
        End Set
    End Property

    <DefaultValue(0)> _
    <Browsable(False)> _
    Public WriteOnly Property MultiDataMapValueCol() As Integer
        Set(ByVal Value As Integer)
            DataCol.MultiDataMapValueCol = Value
        End Set
    End Property

End Class
