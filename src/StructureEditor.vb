''' <summary>
''' Edits a list of fields in a grid: each row of DataTable holds a field's name and a type word,
''' and CreateTable turns those rows into a new, empty DataTable whose columns follow the row order.
''' The grid is bound through a BindingSource, and the CurrencyManager taken from it gives the
''' current position used by the menu-enabling, move and delete code. Moving swaps the values of two
''' rows instead of reordering them, so row order stays the field order. When no DataTable is
''' assigned before Load, an empty one is created with 字符型 as the default type.
''' </summary>
Public Class StructureEditor

    Friend DataTable As System.Data.DataTable
    Friend IsAccess As Boolean
    Friend TableCaption As String
    Private CurrencyManager1 As CurrencyManager '声明一个CurrencyManager对象

    ''' <summary>
    ''' 表格编辑 DataTable：每行一列，名称和类型；没有指定时建立一个空的
    ''' </summary>
    Private Sub StructureEditor_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If DataTable Is Nothing Then
            DataTable = New System.Data.DataTable("Structure")
            DataTable.Columns.Add("名称", GetType(String))
            DataTable.Columns.Add("类型", GetType(String)).DefaultValue = "字符型"
        End If
        C1FlexGrid1.DataSource = New BindingSource(DataTable, "")
        ' BindingContext returns the BindingSource's own manager here, so its Position follows the
        ' grid's current row.
        CurrencyManager1 = CType(Me.BindingContext(C1FlexGrid1.DataSource), CurrencyManager)
        RowColChange()
    End Sub

    ''' <summary>
    ''' 按所列的名称和类型建立一个名为 name 的数据表；没有名称的行略过
    ''' </summary>
    Friend Function CreateTable(ByVal name As String) As System.Data.DataTable
        Dim table As New System.Data.DataTable(name)
        If DataTable Is Nothing Then Return table
        ' Both edits are ended so a value still being typed is committed before the rows are read.
        C1FlexGrid1.EndEdit()
        If CurrencyManager1 IsNot Nothing Then CurrencyManager1.EndCurrentEdit()
        For Each row As System.Data.DataRow In DataTable.Select("", "", DataViewRowState.CurrentRows)
            If IsDBNull(row("名称")) OrElse CStr(row("名称")).Trim = "" Then Continue For
            Dim type As Type
            ' Example: 小数型 gives Double; an empty or unrecognized type word gives String.
            Select Case If(IsDBNull(row("类型")), "", CStr(row("类型")))
                Case "整数型" : type = GetType(Integer)
                Case "小数型" : type = GetType(Double)
                Case "日期型" : type = GetType(Date)
                Case "逻辑型" : type = GetType(Boolean)
                Case Else : type = GetType(String)
            End Select
            ' Names are trimmed first; a repeated name makes Columns.Add throw
            ' DuplicateNameException.
            table.Columns.Add(CStr(row("名称")).Trim, type)
        Next
        Return table
    End Function

    Private Sub C1FlexGrid1_AfterRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles C1FlexGrid1.AfterRowColChange
        RowColChange()
    End Sub

    Private Sub MoveDownMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MoveDownMenuItem.Click
        MoveDown()
    End Sub

    Private Sub MoveUpMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MoveUpMenuItem.Click
        MoveUp()
    End Sub

    Private Sub DeleteMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteMenuItem.Click
        Delete()
    End Sub

    ''' <summary>
    ''' 按当前行启用或禁用删除、上移和下移菜单项。
    ''' </summary>
    Private Sub RowColChange()
        ' If this runs before Load has stored the grid's manager, the fallback takes one from
        ' DataTable instead.
        If CurrencyManager1 Is Nothing Then
            CurrencyManager1 = CType(Me.BindingContext(DataTable), CurrencyManager)
        End If
        DeleteMenuItem.Enabled = CurrencyManager1.Count > 0
        MoveUpMenuItem.Enabled = CurrencyManager1.Position > 0
        ' Example: with 3 rows at position 2, move down is disabled and move up enabled; with no
        ' rows all three are off.
        MoveDownMenuItem.Enabled = CurrencyManager1.Position < CurrencyManager1.Count - 1
    End Sub

    ''' <summary>
    ''' 当前行与下一行交换位置。
    ''' </summary>
    Private Sub MoveDown()
        Dim i As Integer = CurrencyManager1.Position
        If i < 0 OrElse i >= CurrencyManager1.Count - 1 Then Return
        SwapRows(i, i + 1)
        ' The position follows the moved values, so repeated clicks keep moving the same field.
        CurrencyManager1.Position = i + 1
    End Sub

    ''' <summary>
    ''' 当前行与上一行交换位置。
    ''' </summary>
    Private Sub MoveUp()
        Dim i As Integer = CurrencyManager1.Position
        If i < 1 Then Return
        SwapRows(i, i - 1)
        CurrencyManager1.Position = i - 1
    End Sub

    ''' <summary>
    ''' 删除当前行。
    ''' </summary>
    Private Sub Delete()
        If CurrencyManager1.Count = 0 Then Return
        CurrencyManager1.RemoveAt(CurrencyManager1.Position)
    End Sub

    ''' <summary>
    ''' 交换两行的内容，DataTable 中行的先后即字段的先后。
    ''' </summary>
    Private Sub SwapRows(ByVal Index1 As Integer, ByVal Index2 As Integer)
        Dim Row1 As System.Data.DataRow = CType(CurrencyManager1.List(Index1), System.Data.DataRowView).Row
        Dim Row2 As System.Data.DataRow = CType(CurrencyManager1.List(Index2), System.Data.DataRowView).Row
        ' ItemArray returns a copy, so Values still holds the first row's old contents after the
        ' next assignment.
        Dim Values As Object() = Row1.ItemArray
        Row1.ItemArray = Row2.ItemArray
        Row2.ItemArray = Values
    End Sub
End Class
