Imports System.Drawing.Design
Imports System.Windows.Forms.Design

''' <summary>
''' Settings for one data column, kept alongside the System.Data.DataColumn it wraps in
''' _baseColumn.
''' </summary>
Partial Public Class DataCol
    ''' <summary>
    ''' The wrapped column, set once by the constructor and never replaced. Unique, DefaultValue,
    ''' Name and DataTable read or write it directly, so a DataCol built from Nothing throws
    ''' NullReferenceException from those members once they reach it. Every other setter touches
    ''' only its own field.
    ''' </summary>
    Private _baseColumn As System.Data.DataColumn
    Private _isTemporary As Boolean
    ''' <summary>
    ''' Settings object that mirrors this column. Its only use here is in the Unique setter, which
    ''' writes the old value back into it when the base column refuses a change. It is checked for
    ''' Nothing there because nothing in this class assigns it.
    ''' </summary>
    Private _setting As ColumnProperties
    Private _caption As String
    Private _shortCaption As String
    ''' <summary>
    ''' Enum-typed fields without an initializer start at value 0 of their enum. Only the two
    ''' attach-file fields below have explicit starting values.
    ''' </summary>
    Private _showInRecordGrid As BooleanEnum
    Private _recordRowHeight As Integer
    Private _allowEdit As Boolean
    ''' <summary>
    ''' Last Unique value that was accepted. It starts False, so assigning Unique = False before any
    ''' True counts as no change and never touches the base column, whatever that column's own
    ''' Unique flag is.
    ''' </summary>
    Private _unique As Boolean
    Private _locked As Boolean
    Private _editMask As String
    Private _imeMode As BooleanEnum
    ''' <summary>
    ''' Explicit starting value, kept until the AutoDeleteAttachFile setter replaces it.
    ''' </summary>
    Private _autoDeleteAttachFile As BooleanEnum = BooleanEnum.Default
    ''' <summary>
    ''' Copying attached files starts on TrueString, so a column that never sets AutoCopyAttachFile
    ''' keeps that value.
    ''' </summary>
    Private _autoCopyAttachFile As BooleanEnum = BooleanEnum.TrueString
    Private _booleanFormat As String
    Private _dateTimeFormat As DateTimeFormatEnum
    Private _formatString As String
    ''' <summary>
    ''' _decimals and _fixedDigits take any Integer from their setters, zero and negative values
    ''' included. No range is enforced anywhere in this class.
    ''' </summary>
    Private _decimals As Integer
    Private _fixedDecimals As Boolean
    Private _thousandSeparator As Boolean
    Private _percentStyle As Boolean
    Private _numberFormat As String
    Private _showCurrencySymbol As Boolean
    Private _fixedDigits As Integer
    Private _currencySymbol As String
    Private _dataMapType As DataMapTypeEnum
    Private _imageMapType As ImageMapTypeEnum
    Private _textAlign As TextAlignEnum
    Private _textAlignFixed As TextAlignEnum
    Private _imageAndText As Boolean
    Private _dataMap As String
    Private _imageMap As String
    Private _dataMapTable As String
    Private _dataMapListColumns As String
    Private _dataMapValueColumn As String
    Private _dataMapListColumn As String
    Private _dataMapFilter As String
    Private _dataMapSort As String
    Private _comboList As String
    Private _displayMember As String
    Private _valueMember As String
    Private _dataSource As String
    Private _dataFilter As String
    Private _dataSort As String
    Private _allowEditValue As Boolean
    Private _autoComplete As Boolean
    Private _treeFile As String
    Private _treeReceiveCols As String
    Private _treeSourceTable As String
    Private _treeBuildCols As String
    Private _treeFilter As String
    Private _treeSourceCols As String
    Private _treeSeparateContent As Boolean
    ''' <summary>
    ''' Char fields hold exactly one character, so a separator longer than one character cannot
    ''' be stored here.
    ''' </summary>
    Private _treePathSeparator As Char
    ''' <summary>
    ''' Same one-character limit as the path separator. Both start as ChrW(0) until their setters
    ''' run.
    ''' </summary>
    Private _treeContentSeparator As Char
    Private _multiColumn As Boolean
    Private _columnWidth As Integer
    Private _dropDownWidth As Integer
    Private _dropDownHeight As Integer
    Private _maxDropDownItems As Integer
    Private _multiDataMap As String
    Private _multiDataMapAutoKeys As Boolean
    ''' <summary>
    ''' Column positions within the multi-column map. The setters store any Integer without checking
    ''' it against the columns actually present in _multiDataMap.
    ''' </summary>
    Private _multiDataMapDisplayCol As Integer
    Private _multiDataMapValueCol As Integer
    Private _extendColumnType As ExtendColumnTypeEnum
    Private _remote As Boolean
    Private _host As String
    Private _account As String
    Private _password As String
    Private _rootDir As String
    Private _ftpClient As FTPClient
    Private _utf8 As Boolean
    ''' <summary>
    ''' The only String field with an initializer; every other String field here starts as Nothing.
    ''' </summary>
    Private _separator As String = ","
    Private _fileFilter As String
    Private _defaultFolder As String
    Private _sourceFolder As String
    Private _usetBuildInEditor As Boolean
    Private _fileOption As Boolean
    Private _lastFolder As String
    Private _dockCaption As String
    Private _dockArea As DockAreaEnum
    Private _dockTitle As Boolean
    Private _autoHide As Boolean
    Private _showCaption As Boolean
    Private _allowClose As Boolean
    Private _customImage As String
    Private _autoOpen As Boolean
    Private _dataDictionary As IDictionary
    Private _imageDictionary As IDictionary
    Private _imageValues As String
    ''' <summary>
    ''' Friend fields can be read and reassigned by any code in this assembly, bypassing the
    ''' public members of the class.
    ''' </summary>
    Friend DefaultEditor As System.Windows.Forms.Control
    Friend TypeChanged As Boolean
    ''' <summary>
    ''' Dictionary(Of String, String) throws on Add with a duplicate key and on any lookup with
    ''' a Nothing key.
    ''' </summary>
    Friend CodeDictonary As Dictionary(Of String, String)

    ''' <summary>
    ''' 包装数据表中的一列
    ''' </summary>
    Friend Sub New(ByVal column As System.Data.DataColumn)
        ' The reference is kept, so the Unique and DefaultValue setters change the live column
        ' inside its table, and Name always reflects its current ColumnName. The constructor is
        ' Friend, so instances come only from code in this assembly.
        _baseColumn = column
    End Sub

    Public Sub Recalc()

    End Sub

    Public Sub Recalc(ByVal row As DataRow)

    End Sub

    ''' <summary>
    ''' Write-only: the flag can be set through this property but never read back through it.
    ''' </summary>
    Public WriteOnly Property AutoComplete() As Boolean
        Set(ByVal value As Boolean)
            _autoComplete = value
        End Set
    End Property

#Region "列属性"

    ''' <summary>
    ''' 缩写标题
    ''' </summary>
    Public WriteOnly Property ShortCaption() As String
        Set(ByVal value As String)
            ' Like most setters in this region, this one only stores the value in its field. There
            ' is no validation, no change notification, and nothing is pushed to the base column;
            ' only Unique and DefaultValue do that.
            _shortCaption = value
        End Set
    End Property

    ''' <summary>
    ''' 在记录窗口显示
    ''' </summary>
    Public WriteOnly Property ShowInRecordGrid() As BooleanEnum
        Set(ByVal value As BooleanEnum)
            _showInRecordGrid = value
        End Set
    End Property

    ''' <summary>
    ''' 允许编辑
    ''' </summary>
    Public WriteOnly Property AllowEdit() As Boolean
        Set(ByVal value As Boolean)
            _allowEdit = value
        End Set
    End Property

    ''' <summary>
    ''' 禁止重复：设置改变时成为所包装DataColumn的唯一约束；列中已有重复的值（或是主键列）时说明不能设置，本列和它的设置表仍是原来的值
    ''' </summary>
    Public WriteOnly Property Unique() As Boolean
        Set(ByVal value As Boolean)
            ' Only a real change reaches the base column. Re-assigning the current value skips the
            ' Try and just stores it again.
            If value <> _unique Then
                Try
                    ' Setting DataColumn.Unique to True adds a unique constraint to the column's
                    ' table, and setting it to False takes it away. Either direction can throw
                    ' when the existing data or the table's keys do not allow it.
                    _baseColumn.Unique = value
                Catch ex As Exception When TypeOf ex Is DataException OrElse TypeOf ex Is ArgumentException
                    ' The When filter catches only DataException and ArgumentException. Any other
                    ' exception leaves the setter with _unique and _setting unchanged and reaches
                    ' the caller. The modal box blocks until dismissed and names the column along
                    ' with the exception text.
                    MessageBox.Show("不能设置列" & _baseColumn.ColumnName & "的禁止重复：" & ex.Message, "禁止重复")
                    ' Writes the old value back into the settings object so it agrees with the
                    ' column again. Example: _unique is False, value is True, and the column holds
                    ' "a" twice. The base column throws, _setting.Unique goes back to False, and
                    ' Exit Property leaves _unique False.
                    If _setting IsNot Nothing Then _setting.Unique = _unique
                    ' Leaving here skips the assignment below, which keeps _unique equal to the
                    ' state the base column actually accepted.
                    Exit Property
                End Try
            End If
            ' Reached when the value was unchanged or the base column accepted it.
            _unique = value
        End Set
    End Property

    ''' <summary>
    ''' 锁定
    ''' </summary>
    Public WriteOnly Property Locked() As Boolean
        Set(ByVal value As Boolean)
            _locked = value
        End Set
    End Property

    ''' <summary>
    ''' 输入掩码
    ''' </summary>
    Public WriteOnly Property EditMask() As String
        Set(ByVal value As String)
            _editMask = value
        End Set
    End Property

    ''' <summary>
    ''' 中文输入
    ''' </summary>
    Public WriteOnly Property ImeMode() As BooleanEnum
        Set(ByVal value As BooleanEnum)
            _imeMode = value
        End Set
    End Property

    ''' <summary>
    ''' 自动删除附件
    ''' </summary>
    Public WriteOnly Property AutoDeleteAttachFile() As BooleanEnum
        Set(ByVal value As BooleanEnum)
            _autoDeleteAttachFile = value
        End Set
    End Property

    ''' <summary>
    ''' 自动复制附件
    ''' </summary>
    Public WriteOnly Property AutoCopyAttachFile() As BooleanEnum
        Set(ByVal value As BooleanEnum)
            _autoCopyAttachFile = value
        End Set
    End Property

    ''' <summary>
    ''' 逻辑格式
    ''' </summary>
    Public WriteOnly Property BooleanFormat() As String
        Set(ByVal value As String)
            _booleanFormat = value
        End Set
    End Property

    ''' <summary>
    ''' 日期时间格式
    ''' </summary>
    Public WriteOnly Property DateTimeFormat() As DateTimeFormatEnum
        Set(ByVal value As DateTimeFormatEnum)
            _dateTimeFormat = value
        End Set
    End Property

    ''' <summary>
    ''' 最大小数位数
    ''' </summary>
    Public WriteOnly Property Decimals() As Integer
        Set(ByVal value As Integer)
            ' Any Integer is stored, including negative values; nothing here clamps it or relates
            ' it to FixedDecimals.
            _decimals = value
        End Set
    End Property

    ''' <summary>
    ''' 固定小数位数
    ''' </summary>
    Public WriteOnly Property FixedDecimals() As Boolean
        Set(ByVal value As Boolean)
            _fixedDecimals = value
        End Set
    End Property

    ''' <summary>
    ''' 显示千位分隔符
    ''' </summary>
    Public WriteOnly Property ThousandSeparator() As Boolean
        Set(ByVal value As Boolean)
            _thousandSeparator = value
        End Set
    End Property

    ''' <summary>
    ''' 按百分比格式显示
    ''' </summary>
    Public WriteOnly Property PercentStyle() As Boolean
        Set(ByVal value As Boolean)
            _percentStyle = value
        End Set
    End Property

    ''' <summary>
    ''' 显示货币符号
    ''' </summary>
    Public WriteOnly Property ShowCurrencySymbol() As Boolean
        Set(ByVal value As Boolean)
            _showCurrencySymbol = value
        End Set
    End Property

    ''' <summary>
    ''' 固定整数位数
    ''' </summary>
    Public WriteOnly Property FixedDigits() As Integer
        Set(ByVal value As Integer)
            _fixedDigits = value
        End Set
    End Property

    ''' <summary>
    ''' 自定义货币符号
    ''' </summary>
    Public WriteOnly Property CurrencySymbol() As String
        Set(ByVal value As String)
            ' Stored whether or not ShowCurrencySymbol is set; the two settings are independent
            ' here.
            _currencySymbol = value
        End Set
    End Property

    ''' <summary>
    ''' 数据字典
    ''' </summary>
    Public WriteOnly Property DataMapType() As DataMapTypeEnum
        Set(ByVal value As DataMapTypeEnum)
            _dataMapType = value
        End Set
    End Property

    ''' <summary>
    ''' 图形字典
    ''' </summary>
    Public WriteOnly Property ImageMapType() As ImageMapTypeEnum
        Set(ByVal value As ImageMapTypeEnum)
            _imageMapType = value
        End Set
    End Property

    ''' <summary>
    ''' 数据对齐
    ''' </summary>
    Public WriteOnly Property TextAlign() As TextAlignEnum
        Set(ByVal value As TextAlignEnum)
            _textAlign = value
        End Set
    End Property

    ''' <summary>
    ''' 标题对齐
    ''' </summary>
    Public WriteOnly Property TextAlignFixed() As TextAlignEnum
        Set(ByVal value As TextAlignEnum)
            _textAlignFixed = value
        End Set
    End Property

    ''' <summary>
    ''' 文本和图形
    ''' </summary>
    Public WriteOnly Property ImageAndText() As Boolean
        Set(ByVal value As Boolean)
            _imageAndText = value
        End Set
    End Property

    ''' <summary>
    ''' 数据字典内容
    ''' </summary>
    Public WriteOnly Property DataMap() As String
        Set(ByVal value As String)
            ' The text is stored as written and not parsed. A malformed map is therefore accepted,
            ' and this setter builds nothing into _dataDictionary.
            _dataMap = value
        End Set
    End Property

    ''' <summary>
    ''' 图形字典内容
    ''' </summary>
    Public WriteOnly Property ImageMap() As String
        Set(ByVal value As String)
            _imageMap = value
        End Set
    End Property

    ''' <summary>
    ''' 数据字典来源表
    ''' </summary>
    Public WriteOnly Property DataMapTable() As String
        Set(ByVal value As String)
            _dataMapTable = value
        End Set
    End Property

    ''' <summary>
    ''' 数据字典列表列
    ''' </summary>
    Public WriteOnly Property DataMapListColumns() As String
        Set(ByVal value As String)
            _dataMapListColumns = value
        End Set
    End Property

    ''' <summary>
    ''' 数据字典值列
    ''' </summary>
    Public WriteOnly Property DataMapValueColumn() As String
        Set(ByVal value As String)
            _dataMapValueColumn = value
        End Set
    End Property

    ''' <summary>
    ''' 数据字典显示列
    ''' </summary>
    Public WriteOnly Property DataMapListColumn() As String
        Set(ByVal value As String)
            _dataMapListColumn = value
        End Set
    End Property

    ''' <summary>
    ''' 数据字典筛选条件
    ''' </summary>
    Public WriteOnly Property DataMapFilter() As String
        Set(ByVal value As String)
            _dataMapFilter = value
        End Set
    End Property

    ''' <summary>
    ''' 数据字典排序
    ''' </summary>
    Public WriteOnly Property DataMapSort() As String
        Set(ByVal value As String)
            _dataMapSort = value
        End Set
    End Property

    ''' <summary>
    ''' 自定义项目
    ''' </summary>
    Public WriteOnly Property ComboList() As String
        Set(ByVal value As String)
            _comboList = value
        End Set
    End Property

    ''' <summary>
    ''' 过滤条件
    ''' </summary>
    Public WriteOnly Property DataFilter() As String
        Set(ByVal value As String)
            _dataFilter = value
        End Set
    End Property

    ''' <summary>
    ''' 排序方式
    ''' </summary>
    Public WriteOnly Property DataSort() As String
        Set(ByVal value As String)
            _dataSort = value
        End Set
    End Property

    ''' <summary>
    ''' 允许直接输入
    ''' </summary>
    Public WriteOnly Property AllowEditValue() As Boolean
        Set(ByVal value As Boolean)
            _allowEditValue = value
        End Set
    End Property

    ''' <summary>
    ''' 目录树文件
    ''' </summary>
    Public WriteOnly Property TreeFile() As String
        Set(ByVal value As String)
            _treeFile = value
        End Set
    End Property

    ''' <summary>
    ''' 数据接收列
    ''' </summary>
    Public WriteOnly Property TreeReceiveCols() As String
        Set(ByVal value As String)
            _treeReceiveCols = value
        End Set
    End Property

    ''' <summary>
    ''' 目录树表
    ''' </summary>
    Public Property TreeSourceTable() As String
        Get
            ' The only property in this region with both Get and Set. It returns exactly the last
            ' string stored, or Nothing if it was never set.
            Return _treeSourceTable
        End Get
        Set(ByVal value As String)
            _treeSourceTable = value
        End Set
    End Property

    ''' <summary>
    ''' 目录树列
    ''' </summary>
    Public WriteOnly Property TreeBuildCols() As String
        Set(ByVal value As String)
            _treeBuildCols = value
        End Set
    End Property

    ''' <summary>
    ''' 过滤条件
    ''' </summary>
    Public WriteOnly Property TreeFilter() As String
        Set(ByVal value As String)
            _treeFilter = value
        End Set
    End Property

    ''' <summary>
    ''' 数据来源列
    ''' </summary>
    Public WriteOnly Property TreeSourceCols() As String
        Set(ByVal value As String)
            _treeSourceCols = value
        End Set
    End Property

    ''' <summary>
    ''' 分割内容
    ''' </summary>
    Public WriteOnly Property TreeSeparateContent() As Boolean
        Set(ByVal value As Boolean)
            _treeSeparateContent = value
        End Set
    End Property

    ''' <summary>
    ''' 路径分割符
    ''' </summary>
    Public WriteOnly Property TreePathSeparator() As Char
        Set(ByVal value As Char)
            _treePathSeparator = value
        End Set
    End Property

    ''' <summary>
    ''' 内容分割符
    ''' </summary>
    Public WriteOnly Property TreeContentSeparator() As Char
        Set(ByVal value As Char)
            _treeContentSeparator = value
        End Set
    End Property

    ''' <summary>
    ''' 多列显示
    ''' </summary>
    Public WriteOnly Property MultiColumn() As Boolean
        Set(ByVal value As Boolean)
            _multiColumn = value
        End Set
    End Property

    ''' <summary>
    ''' 每列宽度
    ''' </summary>
    Public WriteOnly Property ColumnWidth() As Integer
        Set(ByVal value As Integer)
            _columnWidth = value
        End Set
    End Property

    ''' <summary>
    ''' 目录树宽度
    ''' </summary>
    Public WriteOnly Property DropDownWidth() As Integer
        Set(ByVal value As Integer)
            _dropDownWidth = value
        End Set
    End Property

    ''' <summary>
    ''' 目录树高度
    ''' </summary>
    Public WriteOnly Property DropDownHeight() As Integer
        Set(ByVal value As Integer)
            _dropDownHeight = value
        End Set
    End Property

    ''' <summary>
    ''' 多列数据字典
    ''' </summary>
    Public WriteOnly Property MultiDataMap() As String
        Set(ByVal value As String)
            _multiDataMap = value
        End Set
    End Property

    ''' <summary>
    ''' 多列数据字典自动生成键值
    ''' </summary>
    Public WriteOnly Property MultiDataMapAutoKeys() As Boolean
        Set(ByVal value As Boolean)
            _multiDataMapAutoKeys = value
        End Set
    End Property

    ''' <summary>
    ''' 多列数据字典显示列
    ''' </summary>
    Public WriteOnly Property MultiDataMapDisplayCol() As Integer
        Set(ByVal value As Integer)
            _multiDataMapDisplayCol = value
        End Set
    End Property

    ''' <summary>
    ''' 多列数据字典值列
    ''' </summary>
    Public WriteOnly Property MultiDataMapValueCol() As Integer
        Set(ByVal value As Integer)
            _multiDataMapValueCol = value
        End Set
    End Property

    ''' <summary>
    ''' 扩展列类型
    ''' </summary>
    Public WriteOnly Property ExtendColumnType() As ExtendColumnTypeEnum
        Set(ByVal value As ExtendColumnTypeEnum)
            ' This setter touches only _extendColumnType; the Friend fields TypeChanged and
            ' DefaultEditor are not updated by it.
            _extendColumnType = value
        End Set
    End Property

    ''' <summary>
    ''' 远程文件
    ''' </summary>
    Public WriteOnly Property Remote() As Boolean
        Set(ByVal value As Boolean)
            _remote = value
        End Set
    End Property

    ''' <summary>
    ''' 服务器地址
    ''' </summary>
    Public WriteOnly Property Host() As String
        Set(ByVal value As String)
            _host = value
        End Set
    End Property

    ''' <summary>
    ''' 用户名
    ''' </summary>
    Public WriteOnly Property Account() As String
        Set(ByVal value As String)
            _account = value
        End Set
    End Property

    ''' <summary>
    ''' 用户密码
    ''' </summary>
    Public WriteOnly Property Password() As String
        Set(ByVal value As String)
            _password = value
        End Set
    End Property

    ''' <summary>
    ''' 根目录
    ''' </summary>
    Public WriteOnly Property RootDir() As String
        Set(ByVal value As String)
            _rootDir = value
        End Set
    End Property

    ''' <summary>
    ''' 文件类型筛选
    ''' </summary>
    Public WriteOnly Property FileFilter() As String
        Set(ByVal value As String)
            _fileFilter = value
        End Set
    End Property

    ''' <summary>
    ''' 存放目录
    ''' </summary>
    Public WriteOnly Property DefaultFolder() As String
        Set(ByVal value As String)
            _defaultFolder = value
        End Set
    End Property

    ''' <summary>
    ''' 来源目录
    ''' </summary>
    Public WriteOnly Property SourceFolder() As String
        Set(ByVal value As String)
            _sourceFolder = value
        End Set
    End Property

    ''' <summary>
    ''' 多值分隔符
    ''' </summary>
    Public WriteOnly Property Separator() As String
        Set(ByVal value As String)
            ' Overwrites the "," starting value with whatever arrives, including Nothing or an
            ' empty string.
            _separator = value
        End Set
    End Property

    ''' <summary>
    ''' UTF8编码
    ''' </summary>
    Public WriteOnly Property UTF8() As Boolean
        Set(ByVal value As Boolean)
            _utf8 = value
        End Set
    End Property

    ''' <summary>
    ''' 使用内置输入器
    ''' </summary>
    Public WriteOnly Property UsetBuildInEditor() As Boolean
        Set(ByVal value As Boolean)
            _usetBuildInEditor = value
        End Set
    End Property

    ''' <summary>
    ''' 停靠位置
    ''' </summary>
    Public WriteOnly Property DockArea() As DockAreaEnum
        Set(ByVal value As DockAreaEnum)
            _dockArea = value
        End Set
    End Property

    ''' <summary>
    ''' 独立停靠
    ''' </summary>
    Public WriteOnly Property DockTitle() As Boolean
        Set(ByVal value As Boolean)
            _dockTitle = value
        End Set
    End Property

    ''' <summary>
    ''' 自动隐藏
    ''' </summary>
    Public WriteOnly Property AutoHide() As Boolean
        Set(ByVal value As Boolean)
            _autoHide = value
        End Set
    End Property

    ''' <summary>
    ''' 显示标题
    ''' </summary>
    Public WriteOnly Property ShowCaption() As Boolean
        Set(ByVal value As Boolean)
            _showCaption = value
        End Set
    End Property

    ''' <summary>
    ''' 允许关闭
    ''' </summary>
    Public WriteOnly Property AllowClose() As Boolean
        Set(ByVal value As Boolean)
            _allowClose = value
        End Set
    End Property

    ''' <summary>
    ''' 自定义图标
    ''' </summary>
    Public WriteOnly Property CustomImage() As String
        Set(ByVal value As String)
            _customImage = value
        End Set
    End Property

    ''' <summary>
    ''' 自动打开
    ''' </summary>
    Public WriteOnly Property AutoOpen() As Boolean
        Set(ByVal value As Boolean)
            _autoOpen = value
        End Set
    End Property

    ''' <summary>
    ''' 默认值：交给所包装的DataColumn，空文本表示没有默认值
    ''' </summary>
    Public WriteOnly Property DefaultValue() As String
        Set(ByVal value As String)
            ' VB string comparison treats Nothing as equal to "", so both clear the default to
            ' DBNull.Value, which a DataColumn takes as having no default. Whitespace-only text is
            ' not empty and goes to the Else branch.
            If value = "" Then
                _baseColumn.DefaultValue = DBNull.Value
            Else
                ' The DataColumn converts the text to its DataType: for an Int32 column "12"
                ' becomes 12, while text such as "abc" makes the assignment throw. Nothing in this
                ' setter catches that.
                _baseColumn.DefaultValue = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' 列名，即所包装DataColumn的列名
    ''' </summary>
    Public ReadOnly Property Name() As String
        Get
            ' Reads the live ColumnName on each call, so a rename of the base column shows up here
            ' at once. There is no setter, so renaming is not done through DataCol.
            Return _baseColumn.ColumnName
        End Get
    End Property

    ''' <summary>
    ''' 列所在的数据表：项目数据表中BaseTable为本列所在表的那一个，找不到时为Nothing
    ''' </summary>
    Public ReadOnly Property DataTable() As DataTable
        Get
            ' Scans GlobalProperties.DataTables on every call and compares each BaseTable with the
            ' column's Table by reference, returning the first match. A column outside any table
            ' has Table Nothing, and then the first entry whose BaseTable is also Nothing matches.
            Return GlobalProperties.DataTables.FirstOrDefault(Function(t) t.BaseTable Is _baseColumn.Table)
        End Get
    End Property
#End Region
End Class

''' <summary>
''' _Holder is Friend and starts as Nothing; this class does nothing to guarantee it is set
''' before use.
''' </summary>
Public Class PropertyBase
    Friend _Holder As ControlHolder

    ''' <summary>
    ''' 撤消或重做时为 True
    ''' </summary>
    Friend IsUndoRedo As Boolean

    ''' <summary>
    ''' Leaves _Holder as Nothing. Name and SetProperty dereference it, so on such an instance they
    ''' throw NullReferenceException until code in this assembly assigns _Holder.
    ''' </summary>
    Public Sub New()
    End Sub

    Public Sub New(ByVal h As ControlHolder)
        ' Name and SetProperty act on this holder from now on.
        _Holder = h
    End Sub

    ''' <summary>
    ''' 名称: 控件宿主的名称
    ''' </summary>
    Public Overridable Property Name() As String
        Get
            ' Name keeps no local copy: both accessors go straight to the holder, so the value is
            ' whatever the holder reports. Overridable lets subclasses replace this pass-through.
            Return _Holder.Name
        End Get
        Set(ByVal value As String)
            _Holder.Name = value
        End Set
    End Property

    ''' <summary>
    ''' 把属性的新值交给控件宿主记下
    ''' </summary>
    Protected Sub SetProperty(ByVal propertyName As String, ByVal value As Object)
        ' SetProperty keeps no state of its own. The name and value go to the holder's
        ' OnPropertyValueChanged with Nothing as the third argument, so a subclass setter that
        ' calls it needs a holder attached.
        _Holder.OnPropertyValueChanged(propertyName, value, Nothing)
    End Sub
End Class

''' <summary>
''' Property-grid type editor. IWindowsFormsEditorService is the grid's service for showing
''' drop-down controls and modal dialogs, and EditorForm keeps the pop-up form.
''' </summary>
Friend Class CodeEditor
    Inherits UITypeEditor
    ''' <summary>
    ''' Replaced on every EditValue call, so it holds only the service supplied with the latest
    ''' edit.
    ''' </summary>
    Private edSvc As IWindowsFormsEditorService
    ''' <summary>
    ''' Created on the first edit that has a service and reused for later edits. EditValue
    ''' overwrites its editor text each time, so no text carries over from one edit to the next.
    ''' </summary>
    Private EditorForm As CodeEditorForm

    Public Overrides Function GetEditStyle(ByVal context As System.ComponentModel.ITypeDescriptorContext) As UITypeEditorEditStyle
        ' Modal makes the property grid show a button that calls EditValue, instead of a
        ' drop-down.
        Return UITypeEditorEditStyle.Modal
    End Function

    ''' <summary>
    ''' 在 CodeEditorForm 中编辑事件脚本；确定时返回新的 EventString，取消时返回原值。
    ''' </summary>
    Public Overrides Function EditValue(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal provider As IServiceProvider, ByVal value As Object) As Object
        edSvc = provider.GetService(GetType(IWindowsFormsEditorService))
        ' Without the editor service the value is returned untouched, and no form is created or
        ' shown.
        If edSvc Is Nothing Then Return value
        If EditorForm Is Nothing Then EditorForm = New CodeEditorForm
        ' A Nothing value opens with empty text; anything else is shown through its ToString.
        EditorForm.MyCodeEditor1.Editor.Text = If(value Is Nothing, "", value.ToString)
        ' OK wraps the edited text in a new EventString, so the grid receives a new object even
        ' when the text is unchanged. Cancel, or closing the dialog, falls through and returns the
        ' original object.
        If edSvc.ShowDialog(EditorForm) = DialogResult.OK Then Return New EventString(EditorForm.MyCodeEditor1.Editor.Text)
        Return value
    End Function
End Class
