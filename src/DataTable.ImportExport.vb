Option Compare Text

Partial Public Class DataTable

    ''' <summary>
    ''' 把另一个表的行合并到本表，按列名（或标题）对应列，值转换为本表列的类型。
    ''' 本表有主键时，主键值相同的已有行按 updateExistRow 更新或跳过；ignorePrimaryKey 为 True 时不比较主键，
    ''' 每行都作为新行加入，自动编号的主键取新值。有值不能转换或违反本表的约束时抛出异常，本表不作改动。返回加入和更新的行数。
    ''' </summary>
    Friend Function Merge(ByVal source As System.Data.DataTable, ByVal updateExistRow As Boolean, ByVal ignorePrimaryKey As Boolean) As Integer
        ' Rows are read from source and written into the underlying System.Data table.
        Dim target As System.Data.DataTable = BaseTable
        Dim map As New Dictionary(Of DataColumn, DataColumn)
        ' Each target column maps to the first source column whose name equals the target's
        ' ColumnName or Caption. Under Option Compare Text the match ignores case, so a source
        ' column "total" maps to a target captioned "Total".
        For Each tc As DataColumn In target.Columns
            For Each sc As DataColumn In source.Columns
                If sc.ColumnName = tc.ColumnName OrElse sc.ColumnName = tc.Caption Then
                    ' When the key is ignored, auto-increment columns stay unmapped, so NewRow
                    ' gives them fresh numbers instead of copying the source values.
                    If Not (ignorePrimaryKey AndAlso tc.AutoIncrement) Then map.Add(tc, sc)
                    Exit For
                End If
            Next
        Next
        Dim key As DataColumn() = target.PrimaryKey
        ' Existing rows are matched only when every key column has a mapped source column.
        ' Otherwise every row is added as new, and any key clash then surfaces as an exception
        ' from Rows.Add.
        Dim useKey As Boolean = Not ignorePrimaryKey AndAlso key.Length > 0 AndAlso key.All(Function(k) map.ContainsKey(k))
        ' A dry run converts every mapped value and discards the result. A bad value, such as
        ' "abc" for an Integer column, throws here, before any row of the target has been touched.
        For Each sr As DataRow In source.Rows
            If sr.RowState = DataRowState.Deleted Then Continue For
            For Each pair As KeyValuePair(Of DataColumn, DataColumn) In map
                ConvertValue(sr(pair.Value), pair.Key)
            Next
        Next
        ' Counts both added and updated rows. Existing rows skipped because updateExistRow is
        ' False are not counted.
        Dim count As Integer = 0
        '加入的行（原值为Nothing）和改动的行及其原值，合并被拒绝时倒序撤销
        Dim undo As New List(Of KeyValuePair(Of DataRow, Object()))
        Try
            For Each sr As DataRow In source.Rows
                If sr.RowState = DataRowState.Deleted Then Continue For
                Dim tr As DataRow = Nothing
                If useKey Then
                    ' Find takes the key values converted to the target column types, in
                    ' PrimaryKey order.
                    tr = target.Rows.Find(key.Select(Function(k) ConvertValue(sr(map(k)), k)).ToArray())
                    If tr IsNot Nothing AndAlso Not updateExistRow Then Continue For
                End If
                Dim isNew As Boolean = tr Is Nothing
                ' A snapshot of the existing row's whole ItemArray is taken before any column is
                ' written, so the catch block can restore it.
                If isNew Then tr = target.NewRow() Else undo.Add(New KeyValuePair(Of DataRow, Object())(tr, tr.ItemArray))
                For Each pair As KeyValuePair(Of DataColumn, DataColumn) In map
                    ' Key columns of an existing row are never overwritten; new rows get every
                    ' mapped column, keys included.
                    If isNew OrElse Not key.Contains(pair.Key) Then tr(pair.Key) = ConvertValue(sr(pair.Value), pair.Key)
                Next
                If isNew Then
                    ' Add can throw on a duplicate key or another constraint. A column write above
                    ' can also throw, for example from the unique check in ColumnChanging. Either
                    ' way the catch block undoes the earlier changes.
                    target.Rows.Add(tr)
                    ' The row is recorded only after Add succeeds. A row that failed to add never
                    ' entered the table and needs no undo.
                    undo.Add(New KeyValuePair(Of DataRow, Object())(tr, Nothing))
                End If
                count += 1
            Next
        Catch
            ' Undo runs newest first. If a source holds two rows with the same key, the existing
            ' row is updated twice; the first snapshot is restored last, which returns the row to
            ' its original values.
            For i As Integer = undo.Count - 1 To 0 Step -1
                Dim tr As DataRow = undo(i).Key
                If undo(i).Value Is Nothing Then
                    ' RejectChanges removes a row that is still Added. A row whose state has
                    ' changed since is left as it is.
                    If tr.RowState = DataRowState.Added Then tr.RejectChanges()
                    Continue For
                End If
                For Each tc As DataColumn In target.Columns
                    ' ReadOnly columns are skipped because writing them would throw. Equal values
                    ' are skipped so that no needless change events or event code run.
                    If Not tc.ReadOnly AndAlso Not Equals(tr(tc), undo(i).Value(tc.Ordinal)) Then tr(tc) = undo(i).Value(tc.Ordinal)
                Next
            Next
            ' The caller receives the original exception after the undo.
            Throw
        End Try
        Return count
    End Function

    ''' <summary>
    ''' 把值转换为列的类型；空文本和空值为 DBNull。
    ''' </summary>
    Private Shared Function ConvertValue(ByVal value As Object, ByVal column As DataColumn) As Object
        ' Nothing and DBNull both become DBNull, whatever the column type.
        If value Is Nothing OrElse IsDBNull(value) Then Return DBNull.Value
        ' Text going into a non-text column is checked first. Blank or whitespace-only text
        ' becomes DBNull, so "  " into an Integer column stores an empty value rather than
        ' failing.
        If TypeOf value Is String AndAlso column.DataType IsNot GetType(String) Then
            If CStr(value).Trim() = "" Then Return DBNull.Value
            ' Boolean and Date use the VB conversions. CBool also accepts numeric text, and CDate
            ' reads dates in the current culture.
            If column.DataType Is GetType(Boolean) Then Return CBool(value)
            If column.DataType Is GetType(Date) Then Return CDate(value)
        End If
        ' Everything else goes through Convert.ChangeType with the invariant culture, so "1.5"
        ' parses with a dot as the decimal point. Integer 3 into a Decimal column becomes 3D, and
        ' values that cannot convert throw.
        Return Convert.ChangeType(value, column.DataType, Globalization.CultureInfo.InvariantCulture)
    End Function

End Class
