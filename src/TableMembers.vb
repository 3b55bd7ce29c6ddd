Option Compare Text

''' <summary>
''' 数据表控件：表间关系、行列、标签、显示及配置窗体中设置的选项
''' </summary>
Partial Public Class Table

#Region "构造"
    ''' <summary>
    ''' 为数据表建立表，表名即数据表名。
    ''' </summary>
    Friend Sub New(ByVal dataTable As DataTable)
        ' The view wraps the BaseTable of the passed project table. That table's name becomes
        ' _displayName, which is the key TableCollection.Add stores this table under.
        _View = New RelatedDataView
        _View.DataSource = dataTable.BaseTable
        _displayName = dataTable.BaseTable.TableName
        ' Row deletions on the underlying table are routed to BaseTable_RowDeleting for as long as
        ' the handler stays attached.
        AddHandler dataTable.BaseTable.RowDeleting, AddressOf BaseTable_RowDeleting
    End Sub
#End Region

#Region "表间关系"
    '上级表，主表的上级表为Nothing，在引擎中赋值
    Friend _parentTable As Table

    ''' <summary>
    ''' 所属主表，即上级表链最顶端的表；本表就是主表时为Nothing
    ''' </summary>
    Public ReadOnly Property MainTable() As Table
        Get
            ' Climbs the parent chain to the top. With A as parent of B and B as parent of C, both
            ' C.MainTable and B.MainTable return A. The loop assumes the chain has no cycle.
            Dim t As Table = _parentTable
            If t Is Nothing Then Return Nothing
            Do While t._parentTable IsNot Nothing
                t = t._parentTable
            Loop
            Return t
        End Get
    End Property

    ''' <summary>
    ''' 判断本表是否为指定表的下级表（子表、孙表……）
    ''' </summary>
    Public Function IsChildOf(ByVal table As Table) As Boolean
        ' Starts from the parent, so a table is never reported as a child of itself. Tables are
        ' compared by reference, not by name.
        Dim t As Table = _parentTable
        Do While t IsNot Nothing
            If t Is table Then Return True
            t = t._parentTable
        Loop
        Return False
    End Function
#End Region

#Region "数据"
    '只读，在引擎中赋值
    Friend _readOnly As Boolean

    '标签
    Private _tags As New List(Of Tag)

    ''' <summary>
    ''' 是否只读
    ''' </summary>
    Public ReadOnly Property [ReadOnly]() As Boolean
        Get
            Return _readOnly
        End Get
    End Property

    ''' <summary>
    ''' 本表的标签
    ''' </summary>
    Public ReadOnly Property Tags() As List(Of Tag)
        Get
            ' Returns the live list, so callers' additions and removals change this table's tags
            ' directly.
            Return _tags
        End Get
    End Property

    ''' <summary>
    ''' 本表所显示的数据视图
    ''' </summary>
    Friend ReadOnly Property View() As RelatedDataView
        Get
            Return _View
        End Get
    End Property

    ''' <summary>
    ''' 视图所基于的DataTable，未绑定数据时为Nothing
    ''' </summary>
    Friend ReadOnly Property BaseTable() As System.Data.DataTable
        Get
            ' Guards against a missing view and returns Nothing instead of throwing.
            If _View Is Nothing Then Return Nothing
            Return _View.BaseTable
        End Get
    End Property

    ''' <summary>
    ''' 字段集合
    ''' </summary>
    Public ReadOnly Property Columns() As ColCollection
        Get
            ' Created on first access and then reused, so every caller sees the same
            ' ColCollection.
            If _cols Is Nothing Then _cols = New ColCollection(Me)
            Return _cols
        End Get
    End Property

    Public Function GetEnumerator() As IEnumerator(Of Row) Implements IEnumerable(Of Row).GetEnumerator
        ' The RowCollection is likewise created once and kept, and each call returns a fresh
        ' enumerator over it.
        If _rows Is Nothing Then _rows = New RowCollection(Me)
        Return _rows.GetEnumerator()
    End Function

    Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
        ' The non-generic enumerator forwards to the generic one, so both walk the same rows.
        Return GetEnumerator()
    End Function
#End Region

#Region "显示"
    ''' <summary>
    ''' 显示本表：选中主窗口中本表的页面，设为当前表，并使表格获得焦点
    ''' </summary>
    Public Sub Show()
        ' Every page is checked, and the loop does not stop at a match. When no page holds this
        ' table, the selected tab stays as it is, but the table still becomes current.
        For Each page As TabPage In MainForm.Instance.tabControl1.TabPages
            If TypeOf page Is C1MainTablePage AndAlso CType(page, C1MainTablePage).Table Is Me Then
                MainForm.Instance.tabControl1.SelectedTab = page
            End If
        Next
        GlobalProperties.CurrentTable = Me
        ' Focus is given only when a grid has been assigned through Grid.
        If _grid IsNot Nothing Then _grid.FocusGrid()
    End Sub

    ''' <summary>
    ''' 本表所在的表格，未显示时为Nothing；主窗口显示本表时赋值
    ''' </summary>
    Friend Property Grid() As FoxGrid
        Get
            Return _grid
        End Get
        Set(ByVal value As FoxGrid)
            _grid = value
        End Set
    End Property

    ''' <summary>
    ''' 表格中当前单元格所在列的名称，没有当前单元格时为Nothing
    ''' </summary>
    Friend ReadOnly Property CurrentColName() As String
        Get
            If _grid Is Nothing OrElse _grid.CurrentCell Is Nothing Then Return Nothing
            ' The grid column's DataPropertyName is the name of the bound data column, which can
            ' differ from the grid column's own Name.
            Return _grid.Columns(_grid.CurrentCell.ColumnIndex).DataPropertyName
        End Get
    End Property
#End Region

#Region "配置窗体中设置的选项"
    ''' <summary>
    ''' These hold options from the configuration form; their accessors only store and return the
    ''' values and trigger nothing.
    ''' </summary>
    Private _filterTreeColumns As String
    Private _loadTreeColumns As String
    Private _loadTreePageRows As Integer
    Private _autoOpenLoadTree As Boolean
    Private _autoOpenFilterTree As Boolean

    ''' <summary>
    ''' Write-only setters that just store the value, with no refresh, like SpillNode.
    ''' </summary>
    Public WriteOnly Property GroupAboveData() As Boolean
        Set(ByVal value As Boolean)
            _groupAboveData = value
        End Set
    End Property

    Public WriteOnly Property TreeVisible() As Boolean
        Set(ByVal value As Boolean)
            _treeVisible = value
        End Set
    End Property

    Public WriteOnly Property MergeSort() As String
        Set(ByVal value As String)
            _mergeSort = value
        End Set
    End Property

    Public WriteOnly Property MergeMode() As MergeModeEnum
        Set(ByVal value As MergeModeEnum)
            _mergeMode = value
        End Set
    End Property

    Public Property DockArea() As DockAreaEnum
        Get
            Return _dockArea
        End Get
        Set(ByVal value As DockAreaEnum)
            _dockArea = value
        End Set
    End Property

    Public Property DockTitle() As Boolean
        Get
            Return _dockTitle
        End Get
        Set(ByVal value As Boolean)
            _dockTitle = value
        End Set
    End Property

    Public Property AutoOpen() As Boolean
        Get
            Return _autoOpen
        End Get
        Set(ByVal value As Boolean)
            _autoOpen = value
        End Set
    End Property

    Public Property AutoHide() As Boolean
        Get
            Return _autoHide
        End Get
        Set(ByVal value As Boolean)
            _autoHide = value
        End Set
    End Property

    Public Property AllowClose() As Boolean
        Get
            Return _allowClose
        End Get
        Set(ByVal value As Boolean)
            _allowClose = value
        End Set
    End Property

    Public Property ShowCaption() As Boolean
        Get
            Return _showCaption
        End Get
        Set(ByVal value As Boolean)
            _showCaption = value
        End Set
    End Property

    Public Property FilterTreeColumns() As String
        Get
            Return _filterTreeColumns
        End Get
        Set(ByVal value As String)
            _filterTreeColumns = value
        End Set
    End Property

    Public Property LoadTreeColumns() As String
        Get
            Return _loadTreeColumns
        End Get
        Set(ByVal value As String)
            _loadTreeColumns = value
        End Set
    End Property

    ''' <summary>
    ''' Any integer is stored as given, including zero or negative values.
    ''' </summary>
    Public Property LoadTreePageRows() As Integer
        Get
            Return _loadTreePageRows
        End Get
        Set(ByVal value As Integer)
            _loadTreePageRows = value
        End Set
    End Property

    Public Property AutoOpenLoadTree() As Boolean
        Get
            Return _autoOpenLoadTree
        End Get
        Set(ByVal value As Boolean)
            _autoOpenLoadTree = value
        End Set
    End Property

    Public Property AutoOpenFilterTree() As Boolean
        Get
            Return _autoOpenFilterTree
        End Get
        Set(ByVal value As Boolean)
            _autoOpenFilterTree = value
        End Set
    End Property
#End Region

End Class
