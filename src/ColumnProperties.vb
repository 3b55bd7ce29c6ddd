' Holds every setting of one data column as a plain property bag for a PropertyGrid. Each
' property's attributes give its grid label (DisplayName), its group (Category), its tooltip
' (Description), its rank (PropertyOrder) and any custom editor or converter. The class-level
' PropertySorter converter is what the grid asks for the property list. No property holds logic,
' so values pass straight between the grid and the stored fields, and the Column field links the
' bag back to its DataCol. Regions only group the source; Category decides the grid group, so
' several region and category names differ.
Option Compare Text
Imports System.ComponentModel

''' <summary>
''' PropertyOrder values recur in different categories, for example 2 for both EditMask and
''' ThousandSeparator and 6 for both ShortCaption and AllowEditValue, so when the grid groups by
''' category a number only ranks a property against others in its own category.
''' </summary>
<TypeConverter(GetType(PropertySorter))> _
Friend Class ColumnProperties

    ''' <summary>
    ''' Link from these settings back to the DataCol they describe; as a field rather than a
    ''' property it is not among the properties TypeDescriptor reports.
    ''' </summary>
    Friend Column As DataCol
    ''' <summary>
    ''' Backing store for Caption, the one property here with hand-written accessors; Caption is
    ''' Browsable(False), so the grid does not list it and only code reads or writes it.
    ''' </summary>
    Private _caption As String

#Region "列属性"

    '基本属性
    <Browsable(False)> Public Property Caption() As String
        Get
            Return _caption
        End Get
        Set(ByVal value As String)
            _caption = value
        End Set
    End Property
    ''' <summary>
    ''' DefaultValue only tells the grid which value counts as unchanged (shown plain, restored by
    ''' Reset); it does not initialise the auto-property, so a new instance holds False here until
    ''' something assigns True. The same holds for every DefaultValue in this class; for example,
    ''' Decimals starts at 0, not 4.
    ''' </summary>
    <PropertyOrder(0), DisplayName("允许编辑"), Category("基本属性"), DefaultValue(True)> Public Property AllowEdit() As Boolean
    ''' <summary>
    ''' Orders 0, 0.1, 0.11 and 0.2 keep AllowEdit, Unique, DefaultValue and ImeMode ahead of
    ''' EditMask at 2 within the 基本属性 group.
    ''' </summary>
    <DefaultValue(False), Category("基本属性"), DisplayName("禁止重复"), PropertyOrder(0.1)> Public Property Unique As Boolean
    ''' <summary>
    ''' No DefaultValue attribute and no Reset method, so the grid offers no reset for it; the
    ''' auto-property starts as Nothing.
    ''' </summary>
    <DisplayName("默认值"), Category("基本属性"), PropertyOrder(0.11)> Public Property DefaultValue As String
    ''' <summary>
    ''' Stored as BooleanEnum rather than Boolean so the column can stay at
    ''' BooleanEnum.Default instead of being forced on or off.
    ''' </summary>
    <Category("基本属性"), Description("选择本列时，是否自动关闭或打开中文输入模式，等于模拟Shift健。")> _
    <PropertyOrder(0.2), DisplayName("中文输入"), DefaultValue(BooleanEnum.Default)> Public Property ImeMode() As BooleanEnum
    <PropertyOrder(2), Category("基本属性"), DisplayName("输入掩码")> Public Property EditMask() As String
    ''' <summary>
    ''' TextAlign is labelled as data alignment and TextAlignFixed as caption alignment; each names
    ''' TextAlignEnum.Default as its unchanged value.
    ''' </summary>
    <DisplayName("数据对齐"), Category("基本属性"), DefaultValue(TextAlignEnum.Default), PropertyOrder(4)> Public Property TextAlign() As TextAlignEnum
    <Category("基本属性"), DisplayName("标题对齐"), PropertyOrder(5), DefaultValue(TextAlignEnum.Default)> Public Property TextAlignFixed() As TextAlignEnum
    '记录窗口
    <Category("记录窗口"), Description("在记录窗口显示的缩写标题。"), PropertyOrder(6), DisplayName("缩写标题")> Public Property ShortCaption As String
    ''' <summary>
    ''' Labelled as a row-height multiple; it has no DefaultValue, so it starts at 0 and the grid
    ''' has no value it treats as default.
    ''' </summary>
    <Category("记录窗口"), PropertyOrder(6.1), DisplayName("行高倍数")> Public Property RecordRowHeight As Integer
    ''' <summary>
    ''' ShortCaption, RecordRowHeight and this flag make up the 记录窗口 group at orders 6, 6.1 and 7.
    ''' </summary>
    <Category("记录窗口"), PropertyOrder(7), Description("是否在记录窗口显示此列。"), DisplayName("在记录窗口显示"), DefaultValue(BooleanEnum.Default)> Public Property ShowInRecordGrid() As BooleanEnum
    ''' <summary>
    ''' Per its description it only matters for date or numeric columns, where it opens a drop-down
    ''' calendar or calculator.
    ''' </summary>
    <Category("基本属性"), Description("对于日期列或者数值列，是否自动显示下拉日历或下拉计算器来输入数据。"), DisplayName("使用内置输入器"), PropertyOrder(9), DefaultValue(False)> Public Property UsetBuildInEditor As Boolean
    '显示设置
    <Category("基本属性"), DisplayName("日期时间格式"), PropertyOrder(20), DefaultValue(DateTimeFormatEnum.Default)> Public Property DateTimeFormat As DateTimeFormatEnum
    ''' <summary>
    ''' DateTimeFormat and BooleanFormat are in the 基本属性 category despite the 显示设置 source comment,
    ''' ranked 20 and 21 after UsetBuildInEditor at 9. BooleanFormat takes two display texts
    ''' separated by a semicolon, as in the description's example.
    ''' </summary>
    <Category("基本属性"), Description("设置逻辑值的字符显示，例如：男;女"), DisplayName("逻辑格式"), PropertyOrder(21)> Public Property BooleanFormat As String
    '扩展
    <PropertyOrder(8.1), Category("扩展"), DisplayName("扩展列类型"), DefaultValue(ExtendColumnTypeEnum.None)> Public Property ExtendColumnType As ExtendColumnTypeEnum
    ''' <summary>
    ''' Remote through RootDir (orders 8.11 to 8.15) carry the labels remote file, server address,
    ''' user name, password, UTF8 encoding and root directory.
    ''' </summary>
    <PropertyOrder(8.11), Category("扩展"), DisplayName("远程文件"), DefaultValue(False)> Public Property Remote As Boolean
    <PropertyOrder(8.12), Category("扩展"), DisplayName("服务器地址")> Public Property Host As String
    <PropertyOrder(8.13), Category("扩展"), DisplayName("用户名")> Public Property Account As String
    <PropertyOrder(8.14), Category("扩展"), DisplayName("用户密码")> Public Property Password As String
    ''' <summary>
    ''' Order 8.141 slots UTF8 between Password at 8.14 and RootDir at 8.15 without renumbering,
    ''' since 8.14 &lt; 8.141 &lt; 8.15.
    ''' </summary>
    <PropertyOrder(8.141), Category("扩展"), DisplayName("UTF8编码"), DefaultValue(False)> Public Property UTF8 As Boolean
    <PropertyOrder(8.15), Category("扩展"), DisplayName("根目录")> Public Property RootDir As String
    ''' <summary>
    ''' Labelled as the multi-value separator, with a comma as its declared default.
    ''' </summary>
    <PropertyOrder(8.2), Category("扩展"), DisplayName("多值分隔符"), DefaultValue(",")> Public Property Separator As String
    ''' <summary>
    ''' FolderName and SourceFolder both use FolderSelector as their editor. Per the descriptions,
    ''' one names the folder that stores file or image attachments, and the other the folder the
    ''' add-file dialog starts in.
    ''' </summary>
    <PropertyOrder(8.21), Category("扩展"), DisplayName("存放目录"), Description("指定文件或者图片列附件的存放目录名称。"), Editor(GetType(FolderSelector), GetType(Drawing.Design.UITypeEditor))> Public Property FolderName As String
    <PropertyOrder(8.22), Category("扩展"), DisplayName("来源目录"), Description("指定增加文件时，默认从什么目录选择文件。"), Editor(GetType(FolderSelector), GetType(Drawing.Design.UITypeEditor))> Public Property SourceFolder As String
    ''' <summary>
    ''' AutoCopyAttachFile and AutoDeleteAttachFile share order 8.3, so PropertyOrder does not
    ''' fix which of them comes first. The copy flag defaults to BooleanEnum.TrueString, while the
    ''' delete flag defaults to BooleanEnum.Default.
    ''' </summary>
    <PropertyOrder(8.3), Category("扩展"), DisplayName("自动复制附件"), Description("在文件列或者图片列中，增加项目的时候，是否自动将该项目对应的文件复制到本地。"), DefaultValue(BooleanEnum.TrueString)> Public Property AutoCopyAttachFile As BooleanEnum
    ''' <summary>
    ''' Per its description it only acts on files that were copied to local storage, so it works
    ''' together with AutoCopyAttachFile.
    ''' </summary>
    <PropertyOrder(8.3), Description("在文件列或者图片列中，删除某项目的时候，是否自动删除该项目对应的文件，该属性仅对复制到本地的文件有效"), Category("扩展"), DisplayName("自动删除附件"), DefaultValue(BooleanEnum.Default)> Public Property AutoDeleteAttachFile As BooleanEnum
    ''' <summary>
    ''' Uses the OpenFileDialog filter syntax of label|pattern pairs joined by |; the description
    ''' joins a text-file example and an image-file example with vbCrLf so they show on separate
    ''' lines.
    ''' </summary>
    <PropertyOrder(8.4), DisplayName("文件类型筛选"), Category("扩展"), Description("例如文本文件：Text files (*.txt)|*.txt|All files (*.*)|*.*" & vbCrLf & "筛选图片文件：Image Files(*.BMP;*.JPG;*.GIF)|*.BMP;*.JPG;*.GIF|All files (*.*)|*.*")> Public Property FileFilter As String

    '数值格式
    <PropertyOrder(1), DisplayName("最大小数位数"), Category("数值格式"), DefaultValue(4), Description("表中允许显示的最大小数位数，此设置不会影响现有数据的值，而对于新输入的数据，将删除多余的小数部分。")> Public Property Decimals As Integer
    ''' <summary>
    ''' Going by the descriptions, with Decimals at 4 and this flag on, 1.5 would display as 1.5000;
    ''' with it off it stays 1.5.
    ''' </summary>
    <PropertyOrder(1.1), DisplayName("固定小数位数"), Category("数值格式"), Description("当数据的实际小数位数小于""最大小数位数""的设置值时，是否用0补充。"), DefaultValue(False)> Public Property FixedDecimals As Boolean
    <PropertyOrder(1.2), DisplayName("固定整数位数"), Category("数值格式"), Description("设置在小数点左边固定显示的整数位数，例如此属性设为3，数值1将显示为""001""。默认值为0，表示不固定。"), DefaultValue(0)> Public Property FixedDigits As Integer
    ''' <summary>
    ''' ThousandSeparator, PercentStyle and ShowCurrencySymbol are independent flags in the 数值格式
    ''' group, reusing orders 2 to 4 that 基本属性 also uses.
    ''' </summary>
    <PropertyOrder(2), DisplayName("显示千位分隔符"), Category("数值格式"), DefaultValue(False)> Public Property ThousandSeparator As Boolean
    <PropertyOrder(3), DisplayName("按百分比格式显示"), Category("数值格式"), DefaultValue(False)> Public Property PercentStyle As Boolean
    <PropertyOrder(4), DisplayName("显示货币符号"), Category("数值格式"), DefaultValue(False)> Public Property ShowCurrencySymbol As Boolean
    ''' <summary>
    ''' The RMB default mentioned in the description is not expressed by any attribute, so the grid
    ''' shows no default for this property.
    ''' </summary>
    <PropertyOrder(5), DisplayName("自定义货币符号"), Category("数值格式"), Description("货币符号默认为人民币符号，可利用此属性设置为其他货币符号。")> Public Property CurrencySymbol As String

    '列窗口
    <PropertyOrder(15), DisplayName("停靠位置"), Category("列窗口"), DefaultValue(DockAreaEnum.Default)> Public Property DockArea As DockAreaEnum
    ''' <summary>
    ''' DockArea through DockImage configure the column's own dockable window (列窗口). AutoOpen,
    ''' ShowCaption and AllowClose name True as their default, DockTitle and AutoHide name False,
    ''' and DockImage names none.
    ''' </summary>
    <PropertyOrder(16), DisplayName("独立停靠"), Category("列窗口"), DefaultValue(False)> Public Property DockTitle As Boolean
    <PropertyOrder(17), DisplayName("自动打开"), Category("列窗口"), DefaultValue(True), Description("打开项目的时候，是否自动打开此列窗口！")> Public Property AutoOpen As Boolean
    <PropertyOrder(18), DisplayName("自动隐藏"), Category("列窗口"), DefaultValue(False)> Public Property AutoHide As Boolean
    <PropertyOrder(19), DisplayName("显示标题"), Category("列窗口"), DefaultValue(True)> Public Property ShowCaption As Boolean
    <PropertyOrder(20), DisplayName("允许关闭"), Category("列窗口"), DefaultValue(True)> Public Property AllowClose As Boolean
    <PropertyOrder(21), DisplayName("自定义图标"), Category("列窗口"), Description("此属性需要重新打开窗口才会生效！"), Editor(GetType(ImageSelector), GetType(Drawing.Design.UITypeEditor))> Public Property DockImage As String
#End Region

#Region "列表项目"

    ''' <summary>
    ''' MergableProperty(False) hides a property when several objects are selected in the grid at
    ''' once, so these list settings are edited one column at a time.
    ''' </summary>
    <PropertyOrder(6), DisplayName("允许直接输入"), Category("列表项目"), Description("允许用户直接输入不在列表项目中的值"), MergableProperty(False), DefaultValue(True)> Public Property AllowEditValue As Boolean
    <PropertyOrder(6.1), DisplayName("启用输入助手"), Category("列表项目"), Description("在手工输入的时候，是否提供相似项目协助用户完成输入。"), MergableProperty(False), DefaultValue(False)> Public Property AutoComplete As Boolean
    ''' <summary>
    ''' Unlike its neighbours in 列表项目 this one is mergeable, so one ComboList value can be set on
    ''' several selected columns together. Items are separated by |, as in the description's
    ''' three-item example.
    ''' </summary>
    <PropertyOrder(1), DisplayName("自定义项目"), Category("列表项目"), Description("可将常见值设置在列表项目中，输入的时候会自动出现一个下拉列表框，供用户选择，不同的值之间用符号|隔开，例如：博士|硕士|本科"), Editor(GetType(CombolistEditor), GetType(Drawing.Design.UITypeEditor))> Public Property ComboList As String
    ''' <summary>
    ''' Ranks in 列表项目 mix members from two regions: ComboList 1, DataSource 2, DisplayMember 3,
    ''' ValueMember 4, DataFilter 5, DataSort 5.1, AllowEditValue 6, AutoComplete 6.1, MultiColumn
    ''' 7, ColumnWidth 8, DropDownWidth 10, DropDownHeight 11, MaxDropDownItems 12.
    ''' </summary>
    <PropertyOrder(3), DisplayName("显示列"), Category("列表项目"), MergableProperty(False), TypeConverter(GetType(DataColumnSelecter))> Public Property DisplayMember As String
    <PropertyOrder(4), DisplayName("取值列"), Category("列表项目"), MergableProperty(False), TypeConverter(GetType(DataColumnSelecter))> Public Property ValueMember As String
#End Region

#Region "目录树列表"

    ''' <summary>
    ''' The FileFilter attribute holds one label|pattern pair and sits beside the OpenFileSelector
    ''' editor.
    ''' </summary>
    <PropertyOrder(1), DisplayName("目录树文件"), Category("目录树列表"), FileFilter("目录树文件(*.foxtr)|*.foxtr"), Editor(GetType(OpenFileSelector), GetType(Drawing.Design.UITypeEditor))> Public Property TreeFile As String
    <PropertyOrder(2), DisplayName("目录树表"), Category("目录树列表"), TypeConverter(GetType(DataTableSelector)), Description("根据此表数据生成目录树")> Public Property TreeDataTable As String
    ''' <summary>
    ''' TreeBuildCols, TreeSourceCols and TreeReceiveCols each keep several column names in one
    ''' string separated by |, chosen through DataColumnsSelector rather than the single-value
    ''' DataColumnSelecter used by DisplayMember.
    ''' </summary>
    <PropertyOrder(3), DisplayName("目录树列"), Category("目录树列表"), Editor(GetType(DataColumnsSelector), GetType(Drawing.Design.UITypeEditor)), Description("指定用于生成目录树的列，不同的列用符号""|""隔开，例如: 产品|客户")> Public Property TreeBuildCols As String
    <PropertyOrder(4), DisplayName("数据来源列"), Category("目录树列表"), Description("指定用于提交数据的列，不同的列用符号""|""隔开，例如: 产品|客户"), Editor(GetType(DataColumnsSelector), GetType(Drawing.Design.UITypeEditor))> Public Property TreeSourceCols As String
    <PropertyOrder(5), DisplayName("数据接收列"), Category("目录树列表"), Description("指定用于接收数据的列，不同的列用符号""|""隔开，例如: 产品|客户"), Editor(GetType(DataColumnsSelector), GetType(Drawing.Design.UITypeEditor))> Public Property TreeReceiveCols As String
    ''' <summary>
    ''' Unlike DataFilter, which opens ExpressionEditor, TreeFilter has no editor or description and
    ''' is typed as plain text.
    ''' </summary>
    <PropertyOrder(5.1), DisplayName("过滤条件"), Category("目录树列表")> Public Property TreeFilter As String

    <PropertyOrder(6), DisplayName("目录树宽度"), Category("目录树列表"), OnlyForDesigner(True), DefaultValue(0)> Public Property TreeWidth As Integer
    <PropertyOrder(7), DisplayName("目录树高度"), Category("目录树列表"), OnlyForDesigner(True), DefaultValue(0)> Public Property TreeHeight As Integer

    ''' <summary>
    ''' The DefaultValue arguments are Char literals, so the attribute's type matches the property.
    ''' An unassigned Char is Chr(0), not the backslash.
    ''' </summary>
    <PropertyOrder(8), DisplayName("路径分割符"), Category("目录树列表"), DefaultValue("\"c)> Public Property TreePathSeparator As Char
    ''' <summary>
    ''' Labelled as 'split content'; it pairs with TreeContentSeparator below, while
    ''' TreePathSeparator is a separate delimiter.
    ''' </summary>
    <PropertyOrder(9), DisplayName("分割内容"), Category("目录树列表"), DefaultValue(False)> Public Property TreeSeparateContent As Boolean
    <PropertyOrder(10), DisplayName("内容分割符"), Category("目录树列表"), DefaultValue("|"c)> Public Property TreeContentSeparator As Char

#End Region

#Region "数据字典"

    ''' <summary>
    ''' Lives in the 数据字典 region but carries the 列表项目 category, so the grid lists it next to
    ''' ComboList; see the ranking noted at DisplayMember.
    ''' </summary>
    <PropertyOrder(2), Category("列表项目"), DisplayName("数据表"), Description("候选项目来源表"), MergableProperty(False), TypeConverter(GetType(DataTableSelector))> Public Property DataSource As String
    ''' <summary>
    ''' Edited with ExpressionEditor; per its description it applies only when the list comes from a
    ''' data table.
    ''' </summary>
    <PropertyOrder(5), Category("列表项目"), DisplayName("过滤条件"), Description("下拉列表来自于数据表时，可用此属性设置过滤条件！"), MergableProperty(False), Editor(GetType(ExpressionEditor), GetType(Drawing.Design.UITypeEditor))> Public Property DataFilter As String
    <PropertyOrder(5.1), DisplayName("排序方式"), Category("列表项目"), Description("用于设置下拉列表行的排序方式！"), MergableProperty(False), TypeConverter(GetType(DataColumnSelecter))> Public Property DataSort As String

    <PropertyOrder(7), DisplayName("多列显示"), Category("列表项目"), Description("是否分多列显示项目。"), MergableProperty(False), DefaultValue(False)> Public Property MultiColumn As Boolean
    <PropertyOrder(8), DisplayName("每列宽度"), Category("列表项目"), Description("设置多列显示时，各列的宽度。"), MergableProperty(False), DefaultValue(0)> Public Property ColumnWidth As Integer
    ''' <summary>
    ''' Per their descriptions, 0 in DropDownWidth or DropDownHeight means the default size.
    ''' MaxDropDownItems names 11 as its default count before scrolling.
    ''' </summary>
    <PropertyOrder(10), DisplayName("下拉宽度"), Category("列表项目"), Description("指定下拉列表的宽度，设为0使用默认宽度"), MergableProperty(False), DefaultValue(0)> Public Property DropDownWidth As Integer
    <PropertyOrder(11), DisplayName("下拉高度"), Category("列表项目"), Description("指定下拉列表的高度，设为0使用默认高度"), MergableProperty(False), DefaultValue(0)> Public Property DropDownHeight As Integer
    <PropertyOrder(12), DisplayName("最多显示项目数"), Category("列表项目"), Description("每次最多显示的下拉项目数，超出范围的项目需要滚动才能显示"), MergableProperty(False), DefaultValue(11)> Public Property MaxDropDownItems As Integer

    ''' <summary>
    ''' DataMapType, ImageMapType and ImageAndText form the 字典 category at orders 7 to 9; both map
    ''' types name None as default, and ImageAndText names True (text beside the image).
    ''' </summary>
    <PropertyOrder(7), DisplayName("数据字典"), Category("字典"), Description("通过数据字典，可将数据显示为描述性的文本。"), DefaultValue(DataMapTypeEnum.None)> Public Property DataMapType As DataMapTypeEnum
    <PropertyOrder(8), DisplayName("图形字典"), Category("字典"), Description("通过图片字典，可将数据显示为图形"), DefaultValue(ImageMapTypeEnum.None)> Public Property ImageMapType As ImageMapTypeEnum
    <PropertyOrder(9), DisplayName("文本和图形"), Category("字典"), Description("如果设置了图形字典，在单元格中是同时显示文字和图形，还是仅仅显示图形。"), DefaultValue(True)> Public Property ImageAndText As Boolean

    ''' <summary>
    ''' The Browsable(False) members from here on are hidden from the grid and change only through
    ''' code. Their DefaultValue attributes still let component-model checks such as
    ''' ShouldSerializeValue treat an empty string, False or 0 as unchanged.
    ''' </summary>
    <Browsable(False), DefaultValue("")> Public Property DataMap() As String
    <Browsable(False), DefaultValue("")> Public Property ImageMap As String
    <Browsable(False), DefaultValue("")> Public Property DataMapTable() As String
    <Browsable(False), DefaultValue("")> Public Property DataMapListColumns() As String
    <Browsable(False), DefaultValue("")> Public Property DataMapValueColumn() As String
    <Browsable(False), DefaultValue("")> Public Property DataMapListColumn() As String
    <Browsable(False), DefaultValue("")> Public Property DataMapFilter As String
    <Browsable(False), DefaultValue("")> Public Property DataMapSort As String
    <Browsable(False), DefaultValue("")> Public Property MultiDataMap As String
    ''' <summary>
    ''' This flag and the two Integer indexes below start at False and 0, which here match their
    ''' DefaultValue attributes.
    ''' </summary>
    <Browsable(False), DefaultValue(False)> Public Property MultiDataMapAutoKeys As Boolean
    <Browsable(False), DefaultValue(0)> Public Property MultiDataMapDisplayCol As Integer
    <Browsable(False), DefaultValue(0)> Public Property MultiDataMapValueCol As Integer
#End Region

End Class
