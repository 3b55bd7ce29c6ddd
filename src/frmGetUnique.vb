Option Compare Text

''' <summary>
''' Dialog for distinct column values; its controls come from the designer partial.
''' </summary>
Public Class frmGetUnique

    ''' <summary>
    ''' The table whose view rows are reduced to one row per value.
    ''' </summary>
    Private _Table As Table

    ''' <summary>
    ''' 去除 table 中的重复值：ComboBox1 为比较的列（先选当前列），ComboBox2 为重复的行中保留第一行还是最后一行
    ''' </summary>
    Friend Sub New(ByVal table As Table)
        InitializeComponent()
        _Table = table
        For Each col As DataColumn In table.BaseTable.Columns
            ' Hidden columns, including the marker column once it exists, are not offered.
            If col.ColumnMapping <> MappingType.Hidden Then ComboBox1.Items.Add(col.ColumnName)
        Next
        ' If the current column is not listed, nothing is selected and Button1 does nothing.
        ComboBox1.SelectedItem = table.CurrentColName
        ComboBox2.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' 在表格显示的行中，每个值只留一行：在隐藏的列 SystemFilterUnique 中标出保留的行，再按它筛选
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        If ComboBox1.SelectedItem Is Nothing Then Return
        Dim colName As String = CStr(ComboBox1.SelectedItem)
        Dim dt As System.Data.DataTable = _Table.BaseTable
        ' The marker column is added once and hidden, so it stays out of the grid and this list.
        If Not dt.Columns.Contains(SystemFilterUnique) Then dt.Columns.Add(SystemFilterUnique, GetType(Boolean)).ColumnMapping = MappingType.Hidden
        Dim rows As New List(Of DataRow)
        ' The view rows are copied before any marker changes, so the filter in force decides which
        ' rows are considered.
        For Each drv As DataRowView In _Table.View
            rows.Add(drv.Row)
        Next
        ' Reversing makes the last occurrence the first one seen, so it is the one kept.
        If ComboBox2.SelectedIndex = 1 Then rows.Reverse()
        For Each row As DataRow In dt.Rows
            ' Every non-deleted row is cleared, including rows outside the view, so the new filter
            ' hides them. Writing to deleted rows would throw.
            If row.RowState <> DataRowState.Deleted Then row(SystemFilterUnique) = False
        Next
        Dim seen As New List(Of String)
        For Each row As DataRow In rows
            ' Values are compared as strings with List.Contains, which is case-sensitive, and
            ' DBNull and "" count as the same value. For example, values A, B, A mark the first
            ' two rows.
            Dim value As String = Convert.ToString(row(colName))
            If Not seen.Contains(value) Then
                seen.Add(value)
                row(SystemFilterUnique) = True
            End If
        Next
        ' The dialog closes with OK only when the filter is applied successfully.
        If Syscmd.Filter.ApplyFilter(_Table, Syscmd.Filter.ColumnReference(SystemFilterUnique) & " = True") Then DialogResult = DialogResult.OK
    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button2.Click
        DialogResult = DialogResult.Cancel
    End Sub

End Class
