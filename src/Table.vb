' Declares the state of a grid-backed table control: its view, grid, row and column collections,
' and its merge, dock, subtotal, undo, print and export settings. The BooleanEnum flags in the
' configuration region record which kinds of settings must be saved. ResetUndoState returns the
' undo flag to its default state. The WinForm.Form part keeps its bound data row, layout and
' docking options, a timer with its interval and code, and a map from controls to strings. Option
' Compare Text makes VB string comparison operators in this file case-insensitive.
Option Compare Text

Imports System.ComponentModel

''' <summary>
''' 数据表控件（用于显示表单）
''' </summary>
Partial Public Class Table
    Implements IEnumerable(Of Row)

    '绘制器
    Private WithEvents _View As RelatedDataView

    '所属表格
    Private _grid As FoxGrid

    '行集合
    Private _rows As RowCollection

    '字段集合
    Private _cols As ColCollection
    '筛选条件
    Private _stateFilter As StateFilterEnum
    '数据表类型
    Private _tableType As TableTypeEnum

    '是否是时间轴表
    Private _isTimeline As Boolean

    '是否已经加载过仓储表定义
    Private _storageDefinitionLoaded As Boolean
    '配置时保存的表格设置，这个变量一直保存到加载数据，加载数据之后取消
    Private _tableLayout As TableLayout

#Region "与设置及内容保存有关的内容，只在配置窗体中发挥作用"
#Region "数据保存时，下述属性中的任意一个为真，都需保存内容"
    ''' <summary>
    ''' These flags are BooleanEnum rather than Boolean, so each can also be Default, which is the
    ''' value ResetUndoState gives the undo flag.
    ''' </summary>
    Private _fontSetting As BooleanEnum
    Private _foreColorSetting As BooleanEnum
    Private _visibleSetting As BooleanEnum
    Private _filterSetting As BooleanEnum
    Private _sortSetting As BooleanEnum
    Private _mergeSetting As BooleanEnum
    Private _subtotalSetting As BooleanEnum
    Private _treeSetting As BooleanEnum
    Private _layoutSetting As BooleanEnum
    Private _styleSetting As BooleanEnum
    Private _printSetting As BooleanEnum
    Private _appearanceSetting As BooleanEnum

    '2009050
    Private _listModeSetting As BooleanEnum
    Private _undoSetting As BooleanEnum
    Private _checkBoxSetting As BooleanEnum
    Private _rowHeaderSetting As BooleanEnum

    '20110408
    Private _mergeMode As MergeModeEnum
    Private _mergeCols As List(Of String)
    Private _mergeSort As String

    Private _dockArea As DockAreaEnum
    Private _dockTitle As Boolean
    Private _autoHide As Boolean

    '2011120207
    Private _showCaption As Boolean
    Private _allowClose As Boolean

    Private _autoOpen As Boolean
#End Region
#End Region

    '所有分组小计
    Private _subtotalGroups As List(Of SubtotalGroup)
    Private _groupAboveData As Boolean
    Private _treeVisible As Boolean
    Private _spillNode As Boolean
    '数据表的打印时设置
    Private _printInfo As PrintInfo

    Friend _displayName As String
    '重命名时触发
    Public Event NameChanged(ByVal sender As Object, ByVal e As NameChangedEventArgs)

#Region "纵向生成的分组表"
    Friend _groupingName As String
    Friend _groupBuilder As GroupTableBuilder
#End Region

#Region "交叉表"
    Friend _crossName As String
    Friend _crossBuilder As CrossTableBuilder
#End Region


    Private _allowBackgroundStatistics As Boolean
    '最后分组的字段名，在引擎中赋值，只在最后分组的表中有效
    Friend _sortKeyName As String

    Friend _filterList As List(Of String)

    Friend _sortList As List(Of String)

    '排序列表
    Friend _sortDirections As Dictionary(Of String, System.ComponentModel.ListSortDirection)

    Friend _undoInfo As UndoInfoListClass
    Friend _undoHistory As List(Of UndoBase) '为了兼容1.0中的保存撤销功能，现保存为删除记录或新增列的撤销项目。

    '运行期间发生错误时，处理类所在的程序集，仅在单独调试表时有效。
    Friend _ownerAssembly As System.Reflection.Assembly

    Private _printProgressForm As frmProcess '打印进度条窗体
    Private _printPageCount As Int32
    Private _navigator As TableNavigator

    Friend _tableId As String

    '打印信息
    Private _tableSettings As TableSettings

    '多栏打印信息
    Friend _exporter As TableExporter

    '产生打印数据时，所需的隐藏控件在隐藏之前记录下他们的原有状态
    Friend _defaultTitle As String
    Friend _rowCountCache As Int32
    Friend _isRefreshing As Boolean
    Friend _isSubtotalMode As Boolean

    Friend _isVisibleInTree As Boolean

    Friend Sub ResetUndoState()
        ' Resets only the undo flag, and to Default rather than False; the other saved-setting
        ' flags keep their values.
        _undoSetting = BooleanEnum.Default
    End Sub

    Public WriteOnly Property SpillNode() As Boolean
        Set(ByVal value As Boolean)
            ' Stored with no side effect; nothing is recomputed or redrawn when it changes.
            _spillNode = value
        End Set
    End Property

    Public WriteOnly Property AllowBackgroundStatistics() As Boolean
        Set(ByVal value As Boolean)
            _allowBackgroundStatistics = value
        End Set
    End Property
End Class


Namespace WinForm
    ''' <summary>
    ''' 表单
    ''' </summary>
    Partial Public Class Form
        'Form窗体所对应的DataTable行，在数据表修改时，触发Form窗体的OnLoad事件，此时应触发该Form的Show事件。
        Friend _dataRow As System.Data.DataRow
        Friend _isDataRowLoaded As Boolean

        '窗体板
        Friend WithEvents Pane As FormPanel
        '是否为模式窗体
        Private _isModal As Boolean

        Private _formStyle As FormStyleEnum
        '打开项目时是否自动打开
        Private _autoOpen As Boolean

        '是否允许缩放
        Private _allowResize As Boolean

        Private _caption As String
        Private _startPosition As System.Windows.Forms.FormStartPosition
        Private _formLeft As Integer
        Private _formTop As Integer

        '窗体停靠属性信息
        Private _dockTitle As Boolean
        Private _dockArea As DockAreaEnum
        Private _showDockCaption As Boolean
        Private _showCloseButton As Boolean
        Private _autoHide As Boolean
        Private _dockOrder As String
        Private _controlBox As Boolean
        Private _maximizeBox As Boolean
        Private _minimizeBox As Boolean

        '是否显示在窗体容器中
        Private _showInContainer As Boolean

        '是否允许保留自由空间
        Private _allowFreeSpace As Boolean

        '是否显示标题栏
        Private _showTitleBar As Boolean

        ''' <summary>
        ''' Shared, so one script control instance serves every Form object rather than one per
        ''' form.
        ''' </summary>
        Private Shared _scriptControl As MSScriptControl.ScriptControl

        Private WithEvents Timer As System.Windows.Forms.Timer '定时器
        Private _timerInterval As Int32 '计时器时间,0代表不启用，其它代表启用时的间隔
        Private _timerCode As String '计时器触发代码
        '打印页面设置
        Private _page As PrintPageProperty

        '字段的属性集合，保存该表所有控件的设置
        Private _controls As ControlCollection

        '窗体所在路径
        Private _formPath As String
        '是否为关闭窗体
        Private _isClosingForm As Boolean
        Friend _mmName As String
        ''' <summary>
        ''' Keyed by control instance, so each control maps to at most one string; calling Add again
        ''' with the same control throws.
        ''' </summary>
        Friend _bindingMap As Dictionary(Of Control, String)
    End Class
End Namespace
