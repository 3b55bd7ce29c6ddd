Option Compare Text

Namespace Syscmd
Partial Public Module Filter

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
        SameValuesFilter(0)
    End Sub

    Public Sub ShowRedundantValues()
        SameValuesFilter(1)
    End Sub

    ''' <summary>
    ''' Null and NotNull share NullFilter. True or False picks which of the two runs.
    ''' </summary>
    Public Sub Null()
        NullFilter(True)
    End Sub

    Public Sub NotNull()
        NullFilter(False)
    End Sub

    ''' <summary>
    ''' 按当前单元格的内容筛选当前表的当前列
    ''' </summary>
    Private Sub FilterString(ByVal mode As frmFilterString.FilterModeEnum)
        Dim table As Table = GlobalProperties.CurrentTable
        If table Is Nothing OrElse table.View Is Nothing OrElse table.CurrentColName Is Nothing Then Exit Sub
        Dim drv As DataRowView = TryCast(table.View.Current, DataRowView)
        If drv Is Nothing Then Exit Sub
        Dim value As String = drv(table.CurrentColName).ToString()
        Dim text As String = "Convert(" & ColumnReference(table.CurrentColName) & ", 'System.String')"
        Dim pattern As String = LikeLiteral(value)
        Select Case mode
            Case frmFilterString.FilterModeEnum.开头是
                table.View.Filter = text & " LIKE '" & pattern & "*'"
            Case frmFilterString.FilterModeEnum.开头不是
                table.View.Filter = text & " NOT LIKE '" & pattern & "*'"
            Case frmFilterString.FilterModeEnum.结尾是
                table.View.Filter = text & " LIKE '*" & pattern & "'"
            Case frmFilterString.FilterModeEnum.结尾不是
                table.View.Filter = text & " NOT LIKE '*" & pattern & "'"
            Case frmFilterString.FilterModeEnum.包含
                table.View.Filter = text & " LIKE '*" & pattern & "*'"
            Case frmFilterString.FilterModeEnum.不包含
                table.View.Filter = text & " NOT LIKE '*" & pattern & "*'"
            Case frmFilterString.FilterModeEnum.类似
                ' The cell content is itself the pattern: its wildcards stay in force.
                table.View.Filter = text & " LIKE '" & value.Replace("'", "''") & "'"
        End Select
    End Sub

    ''' <summary>
    ''' 按当前列的值出现的次数筛选当前表：0 只显示只出现一次的值，1 只显示重复出现的值
    ''' </summary>
    Private Sub SameValuesFilter(ByVal mode As Integer)
        Dim table As Table = GlobalProperties.CurrentTable
        If table Is Nothing OrElse table.View Is Nothing OrElse table.CurrentColName Is Nothing Then Exit Sub
        Dim colName As String = table.CurrentColName
        Dim counts As New Dictionary(Of String, Integer)
        For Each drv As DataRowView In table.View
            If Not IsDBNull(drv(colName)) Then
                Dim key As String = drv(colName).ToString()
                If counts.ContainsKey(key) Then counts(key) += 1 Else counts.Add(key, 1)
            End If
        Next
        Dim values As New List(Of String)
        For Each pair As KeyValuePair(Of String, Integer) In counts
            If (mode = 0 AndAlso pair.Value = 1) OrElse (mode = 1 AndAlso pair.Value > 1) Then
                values.Add("'" & pair.Key.Replace("'", "''") & "'")
            End If
        Next
        If values.Count = 0 Then
            table.View.Filter = "1 = 0"
        Else
            table.View.Filter = "Convert(" & ColumnReference(colName) & ", 'System.String') IN (" & String.Join(", ", values) & ")"
        End If
    End Sub

    ''' <summary>
    ''' 筛选当前列为空（True）或不为空（False）的行
    ''' </summary>
    Private Sub NullFilter(ByVal isNull As Boolean)
        Dim table As Table = GlobalProperties.CurrentTable
        If table Is Nothing OrElse table.View Is Nothing OrElse table.CurrentColName Is Nothing Then Exit Sub
        table.View.Filter = ColumnReference(table.CurrentColName) & If(isNull, " IS NULL", " IS NOT NULL")
    End Sub

    ''' <summary>
    ''' 列名在筛选和排序表达式中的写法
    ''' </summary>
    Friend Function ColumnReference(ByVal name As String) As String
        Return "[" & name.Replace("\", "\\").Replace("]", "\]") & "]"
    End Function

    ''' <summary>
    ''' 把文字写成LIKE模式中按原样匹配的部分
    ''' </summary>
    Private Function LikeLiteral(ByVal value As String) As String
        Dim sb As New System.Text.StringBuilder()
        For Each c As Char In value
            Select Case c
                Case "*"c, "%"c, "["c, "]"c
                    sb.Append("[").Append(c).Append("]")
                Case "'"c
                    sb.Append("''")
                Case Else
                    sb.Append(c)
            End Select
        Next
        Return sb.ToString()
    End Function

End Module
End Namespace
