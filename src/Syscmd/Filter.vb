Option Compare Text

Namespace Syscmd
Partial Public Module Filter

    ''' <summary>
    ''' Each text-filter command only passes its mode to FilterString, which opens the filter dialog
    ''' for the current column.
    ''' </summary>
    Public Sub StartsWith()
        FilterString(frmFilterString.FilterModeEnum.开头是)
    End Sub

    Public Sub NotStartsWith()
        FilterString(frmFilterString.FilterModeEnum.开头不是)
    End Sub

    Public Sub EndsWith()
        FilterString(frmFilterString.FilterModeEnum.结尾是)
    End Sub

    Public Sub NotEndsWith()
        FilterString(frmFilterString.FilterModeEnum.结尾不是)
    End Sub

    Public Sub Contains()
        FilterString(frmFilterString.FilterModeEnum.包含)
    End Sub

    Public Sub NotContains()
        FilterString(frmFilterString.FilterModeEnum.不包含)
    End Sub

    Public Sub [Like]()
        FilterString(frmFilterString.FilterModeEnum.类似)
    End Sub

    ''' <summary>
    ''' HideSameValues and ShowRedundantValues differ only in passing 0 or 1 to SameValuesFilter.
    ''' </summary>
    Public Sub HideSameValues()
        ' 0 keeps values that occur exactly once; see SameValuesFilter.
        SameValuesFilter(0)
    End Sub

    Public Sub ShowRedundantValues()
        SameValuesFilter(1)
    End Sub

    ''' <summary>
    ''' Null and NotNull share NullFilter. True or False picks which of the two runs.
    ''' </summary>
    Public Sub Null()
        ' True builds an IS NULL filter, False an IS NOT NULL filter.
        NullFilter(True)
    End Sub

    Public Sub NotNull()
        NullFilter(False)
    End Sub

    ''' <summary>
    ''' 为当前表的当前列打开文本筛选窗口，筛选方式为 mode
    ''' </summary>
    Private Sub FilterString(ByVal mode As frmFilterString.FilterModeEnum)
        Dim table As Table = GlobalProperties.CurrentTable
        ' Without a current table or column there is nothing to filter, so no dialog opens.
        If table Is Nothing OrElse table.CurrentCol Is Nothing Then Exit Sub
        Using f As New frmFilterString(table, table.CurrentCol, mode)
            f.ShowDialog(MainForm.Instance)
        End Using
    End Sub

    ''' <summary>
    ''' 按当前列的值出现的次数筛选当前表：0 只显示只出现一次的值，1 只显示重复出现的值
    ''' </summary>
    Private Sub SameValuesFilter(ByVal mode As Integer)
        Dim table As Table = GlobalProperties.CurrentTable
        If table Is Nothing OrElse table.View Is Nothing OrElse table.CurrentColName Is Nothing Then Exit Sub
        Dim colName As String = table.CurrentColName
        Dim counts As New Dictionary(Of String, Integer)
        ' Counting runs over BaseTable.Select(), not the view, so rows hidden by the current
        ' filter still count toward repeats.
        For Each drv As DataRow In table.BaseTable.Select()
            ' Null cells are not counted and cannot match the IN list, so they drop out under
            ' either mode.
            If Not IsDBNull(drv(colName)) Then
                ' Values are compared as their ToString text, with the dictionary's default
                ' ordinal, case-sensitive comparer.
                Dim key As String = drv(colName).ToString()
                If counts.ContainsKey(key) Then counts(key) += 1 Else counts.Add(key, 1)
            End If
        Next
        Dim values As New List(Of String)
        For Each pair As KeyValuePair(Of String, Integer) In counts
            ' Example: values A, A, B give counts A:2 and B:1; mode 0 keeps 'B', mode 1 keeps 'A'.
            If (mode = 0 AndAlso pair.Value = 1) OrElse (mode = 1 AndAlso pair.Value > 1) Then
                ' Single quotes are doubled so the value stays a single string literal in the
                ' filter.
                values.Add("'" & pair.Key.Replace("'", "''") & "'")
            End If
        Next
        If values.Count = 0 Then
            ' "1 = 0" is always false, so the view shows no rows when no value qualifies; an empty
            ' IN list would not be a valid filter.
            table.View.Filter = "1 = 0"
        Else
            ' Converting the column to System.String makes cells compare as text, matching the
            ' ToString keys counted above.
            table.View.Filter = "Convert(" & ColumnReference(colName) & ", 'System.String') IN (" & String.Join(", ", values) & ")"
        End If
    End Sub

    ''' <summary>
    ''' 筛选当前列为空（True）或不为空（False）的行
    ''' </summary>
    Private Sub NullFilter(ByVal isNull As Boolean)
        Dim table As Table = GlobalProperties.CurrentTable
        If table Is Nothing OrElse table.View Is Nothing OrElse table.CurrentColName Is Nothing Then Exit Sub
        ' Example: column "Qty" with isNull True gives "[Qty] IS NULL".
        table.View.Filter = ColumnReference(table.CurrentColName) & If(isNull, " IS NULL", " IS NOT NULL")
    End Sub

    ''' <summary>
    ''' 列名在筛选和排序表达式中的写法
    ''' </summary>
    Friend Function ColumnReference(ByVal name As String) As String
        ' Backslashes are escaped first so the backslash added before "]" is not doubled; e.g.
        ' "a]b" becomes "[a\]b]".
        Return "[" & name.Replace("\", "\\").Replace("]", "\]") & "]"
    End Function

    ''' <summary>
    ''' 用筛选条件 filter 筛选 table 的视图；条件有误时提示并返回 False，视图不变
    ''' </summary>
    Friend Function ApplyFilter(ByVal table As Table, ByVal filter As String) As Boolean
        ' The old filter is kept so a rejected expression leaves the view as it was.
        Dim old As String = table.View.Filter
        Try
            table.View.Filter = filter
            Return True
        Catch ex As Exception When TypeOf ex Is DataException OrElse TypeOf ex Is ArgumentException
            table.View.Filter = old
            MessageBox.Show(ex.Message, "筛选条件有误", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' 条件 condition 的反面：不满足条件的行，以及列 colName 为空的行
    ''' </summary>
    Friend Function Negate(ByVal condition As String, ByVal colName As String) As String
        ' The IS NULL term adds rows with an empty column to the negated condition; e.g. "[Qty] >
        ' 5" and "Qty" give "NOT ([Qty] > 5) OR [Qty] IS NULL".
        Return "NOT (" & condition & ") OR " & ColumnReference(colName) & " IS NULL"
    End Function

    ''' <summary>
    ''' 数值在筛选条件中的写法
    ''' </summary>
    Friend Function NumberLiteral(ByVal value As Object) As String
        ' InvariantCulture writes "." as the decimal separator whatever the user's locale.
        Return Convert.ToString(value, Globalization.CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' 日期在筛选条件中的写法
    ''' </summary>
    Friend Function DateLiteral(ByVal value As Date) As String
        ' Filter expressions take dates between # signs; the fixed invariant format avoids
        ' month/day order depending on locale.
        Return "#" & value.ToString("yyyy-MM-dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "#"
    End Function

    ''' <summary>
    ''' 把文字写成LIKE模式中按原样匹配的部分
    ''' </summary>
    Friend Function LikeLiteral(ByVal value As String) As String
        Dim sb As New System.Text.StringBuilder()
        For Each c As Char In value
            Select Case c
                ' Wildcards and brackets are wrapped in brackets so they match literally; e.g.
                ' "50%" becomes "50[%]".
                Case "*"c, "%"c, "["c, "]"c
                    sb.Append("[").Append(c).Append("]")
                Case "'"c
                    ' The pattern ends up inside a quoted string, so a single quote is doubled.
                    sb.Append("''")
                Case Else
                    sb.Append(c)
            End Select
        Next
        Return sb.ToString()
    End Function

End Module
End Namespace
