Option Compare Text

Partial Public Class DataTable

    ''' <summary>
    ''' 表是否已锁定（只读）
    ''' </summary>
    Friend ReadOnly Property IsReadOnly() As Boolean
        Get
            Return _readOnly
        End Get
    End Property

    '项目打开或上次保存时各行的值，和当时的各列
    Private _savedValues As Dictionary(Of DataRow, Object())
    Private _savedColumns As DataColumn()

    ''' <summary>
    ''' 记下各行现在的值，作为项目打开或保存时的值
    ''' </summary>
    Friend Sub KeepSavedValues()
        ' The column snapshot is taken together with the values, so positions in each ItemArray
        ' line up with indexes into _savedColumns.
        _savedColumns = BaseTable.Columns.Cast(Of DataColumn).ToArray
        ' Deleted rows are excluded because their ItemArray cannot be read. Rows are keyed by
        ' reference.
        _savedValues = BaseTable.Rows.Cast(Of DataRow).Where(Function(r) r.RowState <> DataRowState.Deleted).ToDictionary(Function(r) r, Function(r) r.ItemArray)
    End Sub

    ''' <summary>
    ''' 行自项目打开或上次保存以来的状态：新增的行为 Added，有值改变的为 Modified，其余为 Unchanged
    ''' </summary>
    Friend Function RowStateSinceSaved(ByVal row As DataRow) As DataRowState
        ' Before the first KeepSavedValues, and for any row added since, the row counts as Added.
        If _savedValues Is Nothing OrElse Not _savedValues.ContainsKey(row) Then Return DataRowState.Added
        ' One changed saved column is enough for Modified. Columns added since the snapshot are
        ' not in _savedColumns and so are never checked.
        Return If(_savedColumns.Any(Function(c) IsChangedSinceSaved(row, c.ColumnName)), DataRowState.Modified, DataRowState.Unchanged)
    End Function

    ''' <summary>
    ''' 行在列 column 的值是否不同于项目打开或上次保存时的值（此后新增的行、列不算）
    ''' </summary>
    Friend Function IsChangedSinceSaved(ByVal row As DataRow, ByVal column As String) As Boolean
        Dim saved As Object() = Nothing
        ' Rows or columns that are unknown to the snapshot report no change.
        If _savedValues Is Nothing OrElse Not _savedValues.TryGetValue(row, saved) OrElse Not row.Table.Columns.Contains(column) Then Return False
        ' The column is found by object identity. A column removed and re-added under the same
        ' name gives -1, which counts as unchanged.
        Dim i As Integer = Array.IndexOf(_savedColumns, row.Table.Columns(column))
        ' Object.Equals compares boxed values. Example: saved 5 and current 5 are equal, and
        ' DBNull equals DBNull, but 5 stored as Int32 and as Int64 differ.
        Return i >= 0 AndAlso Not Object.Equals(saved(i), row(column))
    End Function

End Class
