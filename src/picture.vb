#Region "Imports 引入的命名空间"

Imports System.ComponentModel

#End Region

#Region "RecordGrid 和 PictureViewer 的记录定位导航器,高度依赖于Datagrid控件的内置行为"

Partial Public Class RecordGrid
    Inherits C1.Win.C1FlexGrid.C1FlexGrid
#Region "Designer"
    Friend Table As Table

    Friend Names As List(Of String)

    Friend WithEvents DataTable As DataTable
    Friend WithEvents DataView As MyDataView

    Friend Yes As Boolean

    ''' <summary>
    ''' Both fields are WithEvents, so setting them to Nothing detaches this grid's handlers
    ''' from the old view and table.
    ''' </summary>
    Friend Sub ClearSetting()
        DataView = Nothing
        DataTable = Nothing
    End Sub


#End Region


    ''' <summary>
    ''' Every time the grid is entered, the view is refreshed again: bound again only when not bound to the table's view
    ''' (the cell's editor coming and going enters the grid, and binding again would end the edit and move to the first column).
    ''' </summary>
    Private Sub RecordGrid_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Enter
        If Table IsNot Nothing AndAlso DataSource Is Table.View Then
            Refresh()
        Else
            RefreshView()
        End If
    End Sub

    ''' <summary>
    ''' 重新绑定到表的视图（与表共用当前行）并重绘; 只显示 Names 中的列
    ''' </summary>
    Private Sub RefreshView()
        DataSource = Nothing
        If Table Is Nothing Then Exit Sub
        DataSource = Table.View
        Refresh()
    End Sub

    ''' <summary>
    ''' 列（绑定时生成）只在 Names 中时显示，标题为列的缩写标题（有设置时）
    ''' </summary>
    Private Sub RecordGrid_ColumnAdded(ByVal sender As Object, ByVal e As DataGridViewColumnEventArgs) Handles Me.ColumnAdded
        e.Column.Visible = Names IsNot Nothing AndAlso Names.Contains(e.Column.DataPropertyName)
        Dim dc As DataCol = If(DataTable Is Nothing, Nothing, DataTable.DataCols(e.Column.DataPropertyName))
        If dc IsNot Nothing AndAlso Not String.IsNullOrEmpty(dc.Settings.ShortCaption) Then e.Column.HeaderText = dc.Settings.ShortCaption
    End Sub

    ''' <summary>
    ''' 显示一个表的记录: 在记录窗口显示设置不为否的列（锁定列除外）
    ''' </summary>
    Friend Sub ShowTable(ByVal t As Table)
        ClearSetting()
        Table = t
        Names = New List(Of String)
        If t IsNot Nothing Then
            DataTable = t.DataTable
            For Each c As DataCol In DataTable.DataCols
                If c.Settings.ShowInRecordGrid <> BooleanEnum.FalseString AndAlso c.Name <> SysLockKey Then Names.Add(c.Name)
            Next
        End If
        RefreshView()
    End Sub

    Public ReadOnly Property DroppedDown As Boolean

    ''' <summary>
    ''' 当前单元格是否画焦点框
    ''' </summary>
    Friend FocusRect As Boolean = True

    Protected Overrides ReadOnly Property ShowFocusCues() As Boolean
        Get
            Return FocusRect AndAlso MyBase.ShowFocusCues
        End Get
    End Property

    ''' <summary>
    ''' 锁定的表、列和行的单元格不能编辑（与主表格同一规则）
    ''' </summary>
    Protected Overrides Sub OnCellBeginEdit(ByVal e As DataGridViewCellCancelEventArgs)
        e.Cancel = Table IsNot Nothing AndAlso Table.IsCellLocked(Me, e.RowIndex, e.ColumnIndex)
        If Not e.Cancel Then MyBase.OnCellBeginEdit(e)
    End Sub

    ''' <summary>
    ''' 表的规则拒绝输入的值（如禁止重复的列中已有的值）：说明原因，单元格留在编辑中，表中的值不变
    ''' </summary>
    Private Sub RecordGrid_DataError(ByVal sender As Object, ByVal e As DataGridViewDataErrorEventArgs) Handles Me.DataError
        If TypeOf e.Exception Is DataException Then MessageBox.Show(FindForm(), e.Exception.Message, "禁止重复")
    End Sub

End Class
#End Region

#Region "TabPage，只用于子表的可见性设置"

Partial Public Class ChildTableTabPage
    Inherits C1.Win.C1Command.C1DockingTabPage


    ''' <summary>
    ''' Because this field is WithEvents, assigning another table moves this page's event
    ''' handlers to it.
    ''' </summary>
    Friend WithEvents Table As Table

    ''' <summary>
    ''' 显示子表记录的表格
    ''' </summary>
    Friend Grid As RecordGrid

    ''' <summary>
    ''' 子表的页面
    ''' </summary>
    Friend Sub New(ByVal child As Table)
        Table = child
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        InitializeTabPage()
    End Sub

    ''' <summary>
    ''' 以子表的标题作为本页的标题, 页中的表格显示子表的记录
    ''' </summary>
    Private Sub InitializeTabPage()
        Grid = New RecordGrid With {.Dock = DockStyle.Fill, .Name = "Grid"}
        Controls.Add(Grid)
        If Table IsNot Nothing Then Text = Table._displayName
        Grid.ShowTable(Table)
    End Sub

End Class

#End Region

Friend Module Complie

    Private RandCount As Integer = 65

    Private Sub tt()
    End Sub

End Module
