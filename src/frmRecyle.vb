''' <summary>
''' Dialog listing deleted records so they can be restored.
''' </summary>
Public Class frmRecyle

    Private RecycleView As System.Data.DataView
    Private RecycleTable As System.Data.DataTable

    Private _Table As Table

    ''' <summary>
    ''' 列出从 table 中删除的行，选定的行可以恢复到表中
    ''' </summary>
    Friend Sub New(ByVal table As Table)
        InitializeComponent()
        _Table = table
        RecycleTable = table.RecycleTable
        ' A view over the table's RecycleTable, so rows removed from that table leave the grid at
        ' once.
        RecycleView = New System.Data.DataView(RecycleTable)
        C1FlexGrid1.DataSource = RecycleView
    End Sub

    ''' <summary>
    ''' 把选定的行（没有选定时为当前行）加回表中，并从回收站中去掉，然后关闭
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        Dim rows As New List(Of DataRow)
        For Each row As DataGridViewRow In C1FlexGrid1.SelectedRows
            rows.Add(CType(row.DataBoundItem, DataRowView).Row)
        Next
        ' Selected rows are collected first; with none selected the current row is used, and with
        ' neither nothing is restored.
        If rows.Count = 0 AndAlso C1FlexGrid1.CurrentRow IsNot Nothing Then rows.Add(CType(C1FlexGrid1.CurrentRow.DataBoundItem, DataRowView).Row)
        For Each row As DataRow In rows
            Dim restored As DataRow = _Table.BaseTable.NewRow()
            For Each col As DataColumn In _Table.BaseTable.Columns
                ' Only columns whose names exist in both tables are copied; base-table columns
                ' missing from the recycle table keep NewRow's defaults.
                If RecycleTable.Columns.Contains(col.ColumnName) Then restored(col) = row(col.ColumnName)
            Next
            _Table.BaseTable.Rows.Add(restored)
            ' The loop works on the collected list, so the grid selection is not enumerated while
            ' rows leave it, and each row is removed only after its copy is added.
            RecycleTable.Rows.Remove(row)
        Next
        DialogResult = DialogResult.OK
    End Sub

End Class
