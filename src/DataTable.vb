' Wraps a System.Data.DataTable with a large set of grid, docking, loading and editing options.
' Each option is kept in a private field, set through a public write-only property or a Friend
' setter. The underlying table is swapped through BaseTable, whose setter reruns FillEventCaches.
' Name and DataCols both read from that table, so BaseTable must be set before either is used.
' DataColCollection wraps each DataColumn in a DataCol, keeps the wrappers in a dictionary keyed
' by column name and enumerates them. DropFormSelector is a string type converter that offers the
' names of GlobalProperties.Forms to a property editor as a drop-down list.
Option Compare Text

Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.Runtime.InteropServices.Marshal
Imports ADODB

''' <summary>
''' 数据表
''' </summary>
Partial Public Class DataTable
    ''' <summary>
    ''' 采用DataTable保存数据
    ''' </summary>
    Private WithEvents _DataTable As System.Data.DataTable

    ''' <summary>
    ''' Declared Friend and WithEvents, so handlers for its events can be attached with Handles
    ''' clauses in other parts of this partial class.
    ''' </summary>
    Friend WithEvents _Adapter As Data.OleDb.OleDbDataAdapter

    ''' <summary>
    ''' 实际关联的DataTable
    ''' </summary>
    Public Property BaseTable() As System.Data.DataTable
        Get
            Return _DataTable
        End Get
        Set(ByVal value As System.Data.DataTable)
            _DataTable = value
            ' FillEventCaches runs after the field is assigned, so it works on the new table; the
            ' cached column collection in _Cols is not cleared here.
            FillEventCaches()
        End Set
    End Property

    ''' <summary>
    ''' Built on the first read of DataCols and kept for later reads; neither Refresh nor the
    ''' BaseTable setter clears it.
    ''' </summary>
    Private _Cols As DataColCollection

    '数据行
    Friend _Rows As DataRowCollection


    '数据库连接
    Private _connection As OleDbConnection

    '数据表所属的实际名称部分
    Private _actualNamePart As String

    '数据表的实际名称
    Private _actualName As String

    '设置
    Private _setting As GridSettings

    ''' <summary>
    ''' Assigned by the Friend write-only _frdLookAndFeel property, not by a public member.
    ''' </summary>
    Private _lookAndFeel As GridAppearance

    '启用数据变化记录，仅为在配置窗体中起效使用，不保存
    Private _trackChanges As Boolean

    ' <summary>
    ' 启用排序
    ' </summary>
    Private _allowSort As Boolean

    '启用筛选
    Private _allowFilter As Boolean

    '只读
    Private _readOnly As Boolean

    '数据加载时包含标题列的描述
    Private _loadCaptionDescription As Boolean

    '允许拖动列
    Private _allowDragColumn As Boolean

    '允许冻结列
    Private _allowFreezeColumn As Boolean

    '允许调整列宽
    Private _allowResizeColumn As Boolean

    '允许调整行大小
    Private _allowResizeRow As Boolean

    '自动新增行
    Private _autoAddNew As Boolean

    '启用视觉样式
    Private _systemVisualStyle As Boolean

    '允许降序排序
    Private _allowDescendingSort As Boolean

    '执行公式时是否提示错误
    Private _showFormulaErrors As Boolean

    '允许新增行
    Private _allowAddNew As Boolean

    '允许删除行
    Private _allowDelete As Boolean

    '提示是否允许删除行
    Private _deleteRowPrompt As Boolean

    '允许锁定行
    Private _allowLockRow As Boolean

    '允许解锁行
    Private _allowUnlockRow As Boolean

    '筛选条件
    Private _filter As String

    '加载时是否启用筛选
    Private _applyFilterOnLoad As Boolean

    '右停靠位置
    Private _rightDockOrder As String

    '下停靠位置
    Private _bottomDockOrder As String

    '上停靠位置
    Private _topDockOrder As String

    '左停靠位置
    Private _leftDockOrder As String

    '右浮动尺寸
    Private _rightDockSize As Int32

    '左浮动尺寸
    Private _leftDockSize As Int32

    '下浮动尺寸
    Private _bottomDockSize As Int32

    '上浮动尺寸
    Private _topDockSize As Int32

    '数据表停靠区域（控件保存在设置中）
    Private _dockArea As Int32

    '新载入时停靠区域
    Private _newLoadDockArrange As DockArrageTypeEnum

    '载入时自动停靠设置
    Private _autoDockArrange As DockArrageTypeEnum

    '自定义图标
    Private _customImage As String

    '在没有库文件时，是否只读
    Private _readOnlyWithoutLibrary As Boolean

    '软件功能
    Private _softwareFeature As Boolean

    'Table保存时，需通过数据库连接配置获取的数据库名与表名
    Private _databaseName As String '数据库名
    Private _tableName As String '表名 

    '初始化窗体路径
    Private _initFormPath As String

    Private _loadPage As Int32

    Private _loadReverse As Boolean

    '最大显示行数
    Private _loadTop As String

    ' <summary>
    ' 为所属表单创建的菜单项是否应允许访问
    ' </summary>
    Private _allowFormMenuAccess As Boolean

    Friend _ownerAssembly As Reflection.Assembly
    Friend _loadTicks As Int64
    Friend _hasLoadedRows As Boolean

    '创建适用于单行模式的鼠标进入与离开
    Friend _mouseEnterCellMethod As Reflection.MethodInfo
    Friend _frdMouseEnterCellMethod As Reflection.MethodInfo
    Friend _frdMouseLeaveCellMethod As Reflection.MethodInfo

    '单行模式下要使用的事件
    Friend _cellEnterMethod As Reflection.MethodInfo
    Friend _cellLeaveMethod As Reflection.MethodInfo
    Friend _beforeEditMethod As Reflection.MethodInfo
    Friend _afterEditMethod As Reflection.MethodInfo
    Friend _validateEditMethod As Reflection.MethodInfo
    Friend _keyDownMethod As Reflection.MethodInfo
    Friend _keyPressMethod As Reflection.MethodInfo
    Friend _keyUpMethod As Reflection.MethodInfo
    Friend _clickMethod As Reflection.MethodInfo
    Friend _doubleClickMethod As Reflection.MethodInfo
    Friend _mouseDownMethod As Reflection.MethodInfo
    Friend _mouseUpMethod As Reflection.MethodInfo
    Friend _mouseMoveMethod As Reflection.MethodInfo
    Friend _gotFocusMethod As Reflection.MethodInfo
    Friend _lostFocusMethod As Reflection.MethodInfo

    Private _isQueryTable As Boolean

    '通过查询语句创建的DataTable，保存原始的Command
    Private _selectCommand As OleDbCommand
    '通过查询语句创建的DataTable，保存原始的SelectCommandString
    Private _selectCommandString As String

    Friend _isCaseSensitive As Boolean

    Friend _filterKey As String

    Friend _rowLimit As Decimal

    '标题
    Private _caption As String

    '允许分别调整行高
    Private _allowResizeSingleRow As Boolean

    '允许复制粘贴
    Private _allowClipBoard As Boolean

    '允许初始化
    Private _allowInitialize As Boolean

    '允许重定向
    Private _allowRedirect As Boolean

    '按回车键向下移动
    Private _enterKeyActionDown As Boolean

    '按Tab键向下移动
    Private _tabKeyActionDown As Boolean

    '启用多层表头
    Private _multiRowHeader As Boolean

    ''' <summary>
    ''' The _frd setters let code in the same assembly write private layout fields; values,
    ''' including dock sizes, are stored as given with no range or null check.
    ''' </summary>
    Friend WriteOnly Property _frdLookAndFeel() As GridAppearance
        Set(ByVal value As GridAppearance)
            _lookAndFeel = value
        End Set
    End Property

    ''' <summary>
    ''' Each dock side has a paired order string and Int32 size setter; setting the order leaves the
    ''' matching size unchanged, and the reverse.
    ''' </summary>
    Friend WriteOnly Property _frdRightDockOrder() As String
        Set(ByVal value As String)
            _rightDockOrder = value
        End Set
    End Property

    Friend WriteOnly Property _frdRightDockSize() As Int32
        Set(ByVal value As Int32)
            _rightDockSize = value
        End Set
    End Property

    Friend WriteOnly Property _frdBottomDockOrder() As String
        Set(ByVal value As String)
            _bottomDockOrder = value
        End Set
    End Property

    Friend WriteOnly Property _frdBottomDockSize() As Int32
        Set(ByVal value As Int32)
            _bottomDockSize = value
        End Set
    End Property

    Friend WriteOnly Property _frdTopDockOrder() As String
        Set(ByVal value As String)
            _topDockOrder = value
        End Set
    End Property

    Friend WriteOnly Property _frdTopDockSize() As Int32
        Set(ByVal value As Int32)
            _topDockSize = value
        End Set
    End Property

    Friend WriteOnly Property _frdLeftDockOrder() As String
        Set(ByVal value As String)
            _leftDockOrder = value
        End Set
    End Property

    Friend WriteOnly Property _frdLeftDockSize() As Int32
        Set(ByVal value As Int32)
            _leftDockSize = value
        End Set
    End Property

#Region "选项"

    ''' <summary>
    ''' 标题
    ''' </summary>
    Public WriteOnly Property Caption() As String
        Set(ByVal value As String)
            _caption = value
        End Set
    End Property

    ''' <summary>
    ''' 程序集校验串：原样存下
    ''' </summary>
    Public WriteOnly Property AsmCrcString() As String
        Set(ByVal value As String)
            _asmCrcString = value
        End Set
    End Property
    ''' <summary>
    ''' Declared after its property; VB resolves members across the whole class, so the order of
    ''' declaration does not matter.
    ''' </summary>
    Private _asmCrcString As String

    ''' <summary>
    ''' 允许拖动列
    ''' </summary>
    Public WriteOnly Property AllowDragColumn() As Boolean
        Set(ByVal value As Boolean)
            _allowDragColumn = value
        End Set
    End Property

    ''' <summary>
    ''' 允许冻结列
    ''' </summary>
    Public WriteOnly Property AllowFreezeColumn() As Boolean
        Set(ByVal value As Boolean)
            _allowFreezeColumn = value
        End Set
    End Property

    ''' <summary>
    ''' 允许调整列宽
    ''' </summary>
    Public WriteOnly Property AllowResizeColumn() As Boolean
        Set(ByVal value As Boolean)
            _allowResizeColumn = value
        End Set
    End Property

    ''' <summary>
    ''' 允许调整行高
    ''' </summary>
    Public WriteOnly Property AllowResizeRow() As Boolean
        Set(ByVal value As Boolean)
            _allowResizeRow = value
        End Set
    End Property

    ''' <summary>
    ''' 允许分别调整行高
    ''' </summary>
    Public WriteOnly Property AllowResizeSingleRow() As Boolean
        Set(ByVal value As Boolean)
            _allowResizeSingleRow = value
        End Set
    End Property

    ''' <summary>
    ''' 允许编辑：存为只读标志的反值
    ''' </summary>
    Public WriteOnly Property AllowEdit() As Boolean
        Set(ByVal value As Boolean)
            ' AllowEdit and ReadOnly write the same field, so whichever is assigned last wins:
            ' AllowEdit = True followed by ReadOnly = True leaves _readOnly True.
            _readOnly = Not value
        End Set
    End Property

    ''' <summary>
    ''' 只读
    ''' </summary>
    Public WriteOnly Property [ReadOnly]() As Boolean
        Set(ByVal value As Boolean)
            _readOnly = value
        End Set
    End Property

    ''' <summary>
    ''' 允许增加行
    ''' </summary>
    Public WriteOnly Property AllowAddNew() As Boolean
        Set(ByVal value As Boolean)
            _allowAddNew = value
        End Set
    End Property

    ''' <summary>
    ''' 自动增加行
    ''' </summary>
    Public WriteOnly Property AutoAddNew() As Boolean
        Set(ByVal value As Boolean)
            ' Stored independently of _allowAddNew; this setter does not turn AllowAddNew on.
            _autoAddNew = value
        End Set
    End Property

    ''' <summary>
    ''' 允许删除行
    ''' </summary>
    Public WriteOnly Property AllowDelete() As Boolean
        Set(ByVal value As Boolean)
            _allowDelete = value
        End Set
    End Property

    ''' <summary>
    ''' 允许锁定行
    ''' </summary>
    Public WriteOnly Property AllowLockRow() As Boolean
        Set(ByVal value As Boolean)
            _allowLockRow = value
        End Set
    End Property

    ''' <summary>
    ''' 允许解锁行
    ''' </summary>
    Public WriteOnly Property AllowUnlockRow() As Boolean
        Set(ByVal value As Boolean)
            _allowUnlockRow = value
        End Set
    End Property

    ''' <summary>
    ''' 允许复制粘贴
    ''' </summary>
    Public WriteOnly Property AllowClipBoard() As Boolean
        Set(ByVal value As Boolean)
            _allowClipBoard = value
        End Set
    End Property

    ''' <summary>
    ''' 允许初始化
    ''' </summary>
    Public WriteOnly Property AllowInitialize() As Boolean
        Set(ByVal value As Boolean)
            _allowInitialize = value
        End Set
    End Property

    ''' <summary>
    ''' 允许重定向
    ''' </summary>
    Public WriteOnly Property AllowRedirect() As Boolean
        Set(ByVal value As Boolean)
            _allowRedirect = value
        End Set
    End Property

    ''' <summary>
    ''' 删除行需要确认
    ''' </summary>
    Public WriteOnly Property DeleteRowPrompt() As Boolean
        Set(ByVal value As Boolean)
            _deleteRowPrompt = value
        End Set
    End Property

    ''' <summary>
    ''' 按回车键向下移动
    ''' </summary>
    Public WriteOnly Property EnterKeyActionDown() As Boolean
        Set(ByVal value As Boolean)
            _enterKeyActionDown = value
        End Set
    End Property

    ''' <summary>
    ''' 按Tab键向下移动
    ''' </summary>
    Public WriteOnly Property TabKeyActionDown() As Boolean
        Set(ByVal value As Boolean)
            _tabKeyActionDown = value
        End Set
    End Property

    ''' <summary>
    ''' 使用界面风格
    ''' </summary>
    Public WriteOnly Property SystemVisualStyle() As Boolean
        Set(ByVal value As Boolean)
            _systemVisualStyle = value
        End Set
    End Property

    ''' <summary>
    ''' 启用多层表头
    ''' </summary>
    Public WriteOnly Property MultiRowHeader() As Boolean
        Set(ByVal value As Boolean)
            _multiRowHeader = value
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
    ''' 数据表名称，即BaseTable的表名
    ''' </summary>
    Public ReadOnly Property Name() As String
        Get
            ' Reads the name from BaseTable on every call, so it follows renames of the underlying
            ' table; while BaseTable is still Nothing this throws NullReferenceException.
            Return BaseTable.TableName
        End Get
    End Property

    ''' <summary>
    ''' 字段组
    ''' </summary>
    Public ReadOnly Property DataCols() As DataColCollection
        Get
            ' The collection is built from BaseTable's columns at the first read; columns added to
            ' the table later, or a new BaseTable, are not reflected in the cached instance.
            If _Cols Is Nothing Then _Cols = New DataColCollection(BaseTable)
            Return _Cols
        End Get
    End Property

#End Region

    Public Sub Refresh()
        ' Clears only the cached row collection; the column wrappers in _Cols and every option
        ' field stay as they are.
        _Rows = Nothing
    End Sub

End Class

''' <summary>
''' 字段组
''' </summary>
Partial Public Class DataColCollection
    Implements IEnumerable(Of DataCol)

    ' <summary>
    ' DataCol的所属DataTable
    ' </summary>
    Private _baseTable As System.Data.DataTable
    ' <summary>
    ' 所有的DataCol
    ' </summary>
    Private _items As Dictionary(Of String, DataCol)

    ''' <summary>
    ''' 为表中每一列建立一个DataCol
    ''' </summary>
    Friend Sub New(ByVal table As System.Data.DataTable)
        ' The table must not be Nothing: table.Columns would throw after _baseTable has already
        ' been set. Option Compare Text does not affect this Dictionary, which uses the default
        ' ordinal comparer, so lookups by column name are case-sensitive.
        _baseTable = table
        _items = New Dictionary(Of String, DataCol)
        For Each c As System.Data.DataColumn In table.Columns
            ' Dictionary.Add throws ArgumentException on a repeated key, so two columns whose
            ' names matched exactly would stop construction.
            _items.Add(c.ColumnName, New DataCol(c))
        Next
    End Sub

    Public Function GetEnumerator() As IEnumerator(Of DataCol) Implements IEnumerable(Of DataCol).GetEnumerator
        ' Enumerates the DataCol wrappers through the dictionary's Values; Dictionary does not
        ' document its enumeration order, so the order is not guaranteed to match the table's
        ' column order.
        Return _items.Values.GetEnumerator
    End Function

    Private Function GetNonGenericEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        ' The non-generic IEnumerable.GetEnumerator forwards to the generic version, so For Each
        ' over either interface yields the same DataCol items.
        Return GetEnumerator()
    End Function
End Class

''' <summary>
''' 数据表集合
''' </summary>
Partial Public Class TableCollection
    Implements IEnumerable(Of Table)

    '集合成员
    Private _tables As Dictionary(Of String, Table)
End Class

''' <summary>
''' 数据表单文件组成部分
''' </summary>
Partial Friend Class DropFormSelector
    Inherits StringConverter

    ''' <summary>
    ''' Returning True tells the property grid that this converter supplies a list of values to show
    ''' as a drop-down.
    ''' </summary>
    Public Overrides Function GetStandardValuesSupported(ByVal context As ITypeDescriptorContext) As Boolean
        Return True
    End Function

    ''' <summary>
    ''' 列出程序的窗口名称（GlobalProperties.Forms）。
    ''' </summary>
    Public Overrides Function GetStandardValues(ByVal context As ITypeDescriptorContext) As StandardValuesCollection
        ' Builds the list from GlobalProperties.Forms on each call, so forms added since the last
        ' call appear. GetStandardValuesExclusive is not overridden, so its default of False still
        ' lets a name outside the list be typed in.
        Return New StandardValuesCollection(GlobalProperties.Forms.Select(Function(f) f.Name).ToArray)
    End Function
End Class
