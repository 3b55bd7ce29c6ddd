Option Compare Text

''' <summary>
''' 分组小计的一个分组：分组列和各统计列；也为分组表、交叉表提供分组和统计
''' </summary>
Partial Public Class SubtotalGroup
    ''' <summary>
    ''' 分组列，为空时统计全部行（合计）
    ''' </summary>
    Friend GroupOn As String

    ''' <summary>
    ''' 统计列及其统计方式
    ''' </summary>
    Friend Totals As List(Of KeyValuePair(Of String, AggregateEnum))

    ''' <summary>
    ''' 小计表中合计行（-1）和各小计行（分组的层次 0、1…）的层次
    ''' </summary>
    Friend Shared ReadOnly Levels As New Runtime.CompilerServices.ConditionalWeakTable(Of DataRow, Object)

    ''' <summary>
    ''' 由文字建立各分组：分组之间以分号分隔，每个分组写成「分组列:统计列,统计列」，前面的分组在外层；分组列为空时为合计，在最外层
    ''' </summary>
    Friend Shared Function Parse(ByVal text As String) As List(Of SubtotalGroup)
        ' Example: "地区:金额,Count(单号); :金额" gives a 地区 group and a grand-total group. An item with
        ' no colon becomes a group column with no totals.
        Dim groups As New List(Of SubtotalGroup)
        For Each item As String In If(text, "").Split(";"c)
            If item.Trim = "" Then Continue For
            Dim i As Integer = item.IndexOf(":"c)
            groups.Add(New SubtotalGroup With {.GroupOn = If(i < 0, item, item.Substring(0, i)).Trim, .Totals = ParseTotals(If(i < 0, "", item.Substring(i + 1)))})
        Next
        ' OrderBy on GroupOn <> "" sorts False first, so grand-total groups move to the front.
        ' OrderBy is stable, so the other groups keep their written order, and the first of them
        ' stays outermost.
        Return groups.OrderBy(Function(g) g.GroupOn <> "").ToList
    End Function

    ''' <summary>
    ''' 由逗号分隔的统计列建立统计项：写成「统计方式(列名)」时按该方式（Sum、Average、Count、Max、Min 或 求和、平均值、计数、最大值、最小值）统计，只写列名时求和
    ''' </summary>
    Friend Shared Function ParseTotals(ByVal text As String) As List(Of KeyValuePair(Of String, AggregateEnum))
        Dim totals As New List(Of KeyValuePair(Of String, AggregateEnum))
        For Each item As String In If(text, "").Split(","c)
            item = item.Trim
            If item = "" Then Continue For
            Dim kind As AggregateEnum = AggregateEnum.Sum
            Dim p As Integer = item.IndexOf("("c)
            ' p > 0 requires text before the parenthesis, so "(金额)" is kept whole as a column name
            ' and summed.
            If p > 0 AndAlso item.EndsWith(")") Then
                Dim name As String = item.Substring(0, p).Trim
                ' A name matches either an enum name or its caption, and Option Compare Text lets
                ' "sum" match Sum. When nothing matches, FirstOrDefault returns the enum's default
                ' value, which is why the next line checks the match again.
                kind = [Enum].GetValues(GetType(AggregateEnum)).Cast(Of AggregateEnum).FirstOrDefault(Function(k) name = k.ToString OrElse name = frmSelectTotalColumns.TotalCaption(k))
                If kind.ToString <> name AndAlso frmSelectTotalColumns.TotalCaption(kind) <> name Then Throw New ArgumentException("未知的统计方式：" & name)
                ' Strips the name and the parentheses. For "Average(单价)", p = 7 and length 11 give
                ' Substring(8, 2) = 单价.
                item = item.Substring(p + 1, item.Length - p - 2).Trim
            End If
            totals.Add(New KeyValuePair(Of String, AggregateEnum)(item, kind))
        Next
        Return totals
    End Function

    ''' <summary>
    ''' 逗号分隔的列名
    ''' </summary>
    Friend Shared Function SplitNames(ByVal text As String) As String()
        ' " a, ,b " yields {"a", "b"}, and Nothing yields an empty array.
        Return If(text, "").Split(","c).Select(Function(n) n.Trim).Where(Function(n) n <> "").ToArray
    End Function

    ''' <summary>
    ''' 表中没有的列引发 ArgumentException
    ''' </summary>
    Friend Shared Sub CheckColumns(ByVal table As System.Data.DataTable, ByVal names As IEnumerable(Of String))
        For Each name As String In names
            If Not table.Columns.Contains(name) Then Throw New ArgumentException("表 " & table.TableName & " 中没有列 " & name & "！")
        Next
    End Sub

    ''' <summary>
    ''' 统计项在结果表中的列名：求和时为列名，其余为「列名_统计方式」
    ''' </summary>
    Friend Shared Function TotalName(ByVal total As KeyValuePair(Of String, AggregateEnum)) As String
        ' A Sum keeps the bare column name, so (金额, Sum) is named 金额, while (金额, Count) is 金额_
        ' followed by the Count caption.
        Return If(total.Value = AggregateEnum.Sum, total.Key, total.Key & "_" & frmSelectTotalColumns.TotalCaption(total.Value))
    End Function

    ''' <summary>
    ''' 统计结果的类型：计数为整数，求和与平均值为数值，最大值与最小值同原列
    ''' </summary>
    Friend Shared Function TotalType(ByVal table As System.Data.DataTable, ByVal total As KeyValuePair(Of String, AggregateEnum)) As Type
        Select Case total.Value
            Case AggregateEnum.Count : Return GetType(Integer)
            ' Max and Min return the original values, so they keep the source column's type. Sum
            ' and Average go through Convert.ToDecimal.
            Case AggregateEnum.Max, AggregateEnum.Min : Return table.Columns(total.Key).DataType
            Case Else : Return GetType(Decimal)
        End Select
    End Function

    ''' <summary>
    ''' 各行在 column 上的统计值：计数为非空值的个数；其余没有值时为空值，求和与平均值保留 decimals 位小数（为负时不舍入）
    ''' </summary>
    Friend Shared Function Compute(ByVal rows As IEnumerable(Of DataRow), ByVal column As String, ByVal kind As AggregateEnum, Optional ByVal decimals As Integer = -1) As Object
        ' DBNull values are dropped first. For 1, 2 and DBNull, Count is 2, Sum is 3 and Average
        ' is 1.5.
        Dim values As List(Of Object) = rows.Select(Function(r) r(column)).Where(Function(v) v IsNot DBNull.Value).ToList
        ' Count returns before the empty check, so an empty set counts 0 rather than DBNull.
        If kind = AggregateEnum.Count Then Return values.Count
        If values.Count = 0 Then Return DBNull.Value
        Dim result As Decimal
        Select Case kind
            ' Max and Min compare the raw objects, so all non-null values must be comparable with
            ' each other.
            Case AggregateEnum.Max : Return values.Max
            Case AggregateEnum.Min : Return values.Min
            Case AggregateEnum.Average : result = values.Average(Function(v) Convert.ToDecimal(v))
            Case Else : result = values.Sum(Function(v) Convert.ToDecimal(v))
        End Select
        ' Math.Round on a Decimal rounds half to even, so 2.345 with 2 decimals gives 2.34. The
        ' default of -1 leaves the value unrounded.
        Return If(decimals < 0, result, Math.Round(result, decimals))
    End Function

    ''' <summary>
    ''' a 占 b 的百分数，保留 decimals 位小数；有一个为空、不是数值或 b 为0时为空值
    ''' </summary>
    Friend Shared Function Percent(ByVal a As Object, ByVal b As Object, ByVal decimals As Integer) As Object
        Dim x, y As Decimal
        ' Both values go through Convert.ToString and Decimal.TryParse. DBNull becomes an empty
        ' string and fails to parse, as does non-numeric text; either case yields DBNull, and so
        ' does a zero denominator.
        If a Is Nothing OrElse b Is Nothing OrElse Not Decimal.TryParse(Convert.ToString(a), x) OrElse Not Decimal.TryParse(Convert.ToString(b), y) OrElse y = 0 Then Return DBNull.Value
        ' Example: a = 25, b = 200 and decimals 1 give 12.5. A negative decimals is treated as 0.
        Return Math.Round(x / y * 100, Math.Max(decimals, 0))
    End Function

    ''' <summary>
    ''' 按各列依次排序，空值在前，值相同的行保持原来的次序
    ''' </summary>
    Friend Shared Function Sort(ByVal rows As IEnumerable(Of DataRow), ByVal columns As IEnumerable(Of String)) As List(Of DataRow)
        Dim list As List(Of DataRow) = rows.ToList
        ' Sorting from the last key to the first with a stable OrderBy makes the first column the
        ' primary key. For {地区, 产品}, rows are sorted by 产品 first and then stably by 地区.
        For Each name As String In columns.Reverse
            list = list.OrderBy(Function(r) r(name), Comparer(Of Object).Create(AddressOf CompareValues)).ToList
        Next
        Return list
    End Function

    Friend Shared Function CompareValues(ByVal a As Object, ByVal b As Object) As Integer
        ' Nulls rank below any value. Both null gives 0 - 0 = 0, only a null gives 0 - 1 = -1, and
        ' only b null gives 1 - 0 = 1. Comparer.Default handles everything else.
        If a Is DBNull.Value OrElse b Is DBNull.Value Then Return If(a Is DBNull.Value, 0, 1) - If(b Is DBNull.Value, 0, 1)
        Return Comparer.Default.Compare(a, b)
    End Function

    ''' <summary>
    ''' 把排好序的行分成各列的值都相同的连续段
    ''' </summary>
    Friend Shared Function Runs(ByVal rows As IEnumerable(Of DataRow), ByVal columns As IEnumerable(Of String)) As List(Of List(Of DataRow))
        Dim result As New List(Of List(Of DataRow))
        For Each r As DataRow In rows
            ' Each row is compared with the first row of the current run using Object.Equals, so
            ' the input must be sorted on these columns, or equal values split into several runs.
            ' With no columns, every row falls into one run; with no rows, the list is empty.
            If result.Count = 0 OrElse columns.Any(Function(c) Not Object.Equals(result.Last()(0)(c), r(c))) Then result.Add(New List(Of DataRow))
            result.Last().Add(r)
        Next
        Return result
    End Function

    ''' <summary>
    ''' 小计表：source 的各行按各分组排序，每组的数据行之后（above 时之前）是它的小计行。
    ''' 分组列和第一列为文字，小计行的分组列写「值 小计」，合计行的第一列写「合计」；统计列可放各种统计值
    ''' </summary>
    Friend Shared Function Build(ByVal source As System.Data.DataTable, ByVal rows As IEnumerable(Of DataRow), ByVal groups As List(Of SubtotalGroup), ByVal above As Boolean) As System.Data.DataTable
        For Each g As SubtotalGroup In groups
            ' All group and total columns are checked before anything is built, so a bad name
            ' throws without producing a partial table.
            CheckColumns(source, g.Totals.Select(Function(t) t.Key).Concat(If(g.GroupOn = "", {}, {g.GroupOn})))
        Next
        Dim result As New System.Data.DataTable(source.TableName)
        For Each c As DataColumn In source.Columns
            Dim type As Type = c.DataType
            ' Total columns become Object so they can hold counts, decimals or the original Max
            ' and Min values.
            If groups.Any(Function(g) g.Totals.Any(Function(t) t.Key = c.ColumnName)) Then type = GetType(Object)
            ' This rule runs after the Object rule, so a column that is both a total and either
            ' the first column or a group column ends up as String, which can hold the 合计 and 小计
            ' captions.
            If c.Ordinal = 0 OrElse groups.Any(Function(g) g.GroupOn = c.ColumnName) Then type = GetType(String)
            result.Columns.Add(c.ColumnName, type).Caption = c.Caption
        Next
        ' Rows are sorted by every non-empty group column in group order, so Runs sees contiguous
        ' values at each level.
        AddSubtotalRows(result, Sort(rows, groups.Select(Function(g) g.GroupOn).Where(Function(n) n <> "")), groups, 0, above)
        Return result
    End Function

    Private Shared Sub AddSubtotalRows(ByVal result As System.Data.DataTable, ByVal rows As List(Of DataRow), ByVal groups As List(Of SubtotalGroup), ByVal level As Integer, ByVal above As Boolean)
        ' Past the last group, the run's source rows are copied through ItemArray, and their
        ' values are converted to the result column types.
        If level = groups.Count Then
            For Each r As DataRow In rows
                result.Rows.Add(r.ItemArray)
            Next
            Exit Sub
        End If
        Dim g As SubtotalGroup = groups(level)
        ' A grand-total group passes no columns, so its run covers all rows at that level.
        For Each run As List(Of DataRow) In Runs(rows, If(g.GroupOn = "", {}, {g.GroupOn}))
            Dim total As DataRow = result.NewRow
            ' Non-empty outer group values are copied so that a subtotal row shows which parent
            ' groups it belongs to.
            For Each outer As SubtotalGroup In groups.Take(level).Where(Function(o) o.GroupOn <> "")
                total(outer.GroupOn) = run(0)(outer.GroupOn)
            Next
            If g.GroupOn = "" Then total(0) = "合计" Else total(g.GroupOn) = Convert.ToString(run(0)(g.GroupOn)) & " 小计"
            ' The level is -1 for the grand total; otherwise it is the count of non-empty outer
            ' groups. For groups ("", 地区, 产品), a 地区 subtotal is 0 and a 产品 subtotal is 1.
            ' ConditionalWeakTable.Add throws on a repeated key, so each new row must be added
            ' only once.
            Levels.Add(total, If(g.GroupOn = "", -1, groups.Take(level).Count(Function(o) o.GroupOn <> "")))
            For Each t As KeyValuePair(Of String, AggregateEnum) In g.Totals
                ' Subtotal values are computed without rounding.
                total(t.Key) = Compute(run, t.Key, t.Value)
            Next
            ' Trace for rows East, East, West grouped by ("", 地区) with above False: East rows,
            ' East 小计, West row, West 小计, and 合计 last. With above True, each total row comes
            ' before its rows.
            If above Then result.Rows.Add(total)
            AddSubtotalRows(result, run, groups, level + 1, above)
            If Not above Then result.Rows.Add(total)
        Next
    End Sub
End Class

''' <summary>
''' 纵向分组表的生成器：按设置表（GroupTableProperty）由数据表生成分组统计表
''' </summary>
Partial Public Class GroupTableBuilder
    Private _Property As GroupTableProperty

    Friend Sub New(ByVal sheet As GroupTableProperty)
        _Property = sheet
    End Sub

    ''' <summary>
    ''' 由 source 中符合筛选条件的行生成分组表：各分组列、各统计项，按设置加上总占比、组占比（占上一级分组）、同比（第一分组列的上一值，其余分组列相同）、
    ''' 环比（同一上级分组中的上一行）各列（百分数），各第一分组列值之后的小计行和最后的合计行
    ''' </summary>
    Friend Function Build(ByVal source As System.Data.DataTable) As System.Data.DataTable
        Dim p As GroupTableProperty = _Property
        Dim groups() As String = SubtotalGroup.SplitNames(p.GroupTableGroups)
        Dim totals As List(Of KeyValuePair(Of String, AggregateEnum)) = SubtotalGroup.ParseTotals(p.GroupTableTotals)
        If groups.Length = 0 OrElse totals.Count = 0 Then Throw New ArgumentException("请设置分组列和统计列！")
        SubtotalGroup.CheckColumns(source, groups.Concat(totals.Select(Function(t) t.Key)))
        ' An empty or Nothing filter selects every row. The rows are then sorted by all group
        ' columns so each Runs call below gets contiguous values.
        Dim rows As List(Of DataRow) = SubtotalGroup.Sort(source.Select(p.GroupTableFilter & ""), groups)
        Dim result As New System.Data.DataTable
        For Each g As String In groups
            ' The first group column becomes String only when subtotal or total rows will write
            ' captions into column 0. Is compares references, which matches on the first pass
            ' because g comes from the same array.
            result.Columns.Add(g, If(g Is groups(0) AndAlso (p.VerticalTotal OrElse p.Subtotal), GetType(String), source.Columns(g).DataType))
        Next
        Dim extras As New List(Of String)
        For Each t As KeyValuePair(Of String, AggregateEnum) In totals
            result.Columns.Add(SubtotalGroup.TotalName(t), SubtotalGroup.TotalType(source, t))
            ' Extra columns follow each total in the order 总占比, 组占比, 同比, 环比, with names such as
            ' 金额_同比.
            For Each extra As String In {If(p.GrandProportion, "总占比", ""), If(p.GroupProportion, "组占比", ""), If(p.SamePeriodGrowth, "同比", ""), If(p.CircleGrowth, "环比", "")}
                If extra <> "" Then result.Columns.Add(SubtotalGroup.TotalName(t) & "_" & extra, GetType(Decimal))
            Next
        Next
        ' With groups (年, 月), upper is (年) and others is (月). With a single group, both are empty.
        Dim upper() As String = groups.Take(groups.Length - 1).ToArray
        Dim others() As String = groups.Skip(1).ToArray
        ' lastOfUpper gives each row the previous row with the same upper values, used for 环比.
        ' lastOfOthers gives the last earlier row with the same non-first values, used for 同比.
        ' Trace for (年, 月) with 2022/1, 2022/2, 2023/1: 2022/2 gets 环比 against 2022/1, and 2023/1
        ' has no 环比 row but gets 同比 against 2022/1.
        Dim lastOfUpper As New Dictionary(Of String, DataRow)
        Dim lastOfOthers As New Dictionary(Of String, DataRow)
        ' There are three nested levels. Blocks share the first group value, upper runs share all
        ' but the last group, and runs share every group column and each becomes one result row.
        For Each block As List(Of DataRow) In SubtotalGroup.Runs(rows, groups.Take(1))
            For Each upperRun As List(Of DataRow) In SubtotalGroup.Runs(block, upper)
                For Each run As List(Of DataRow) In SubtotalGroup.Runs(upperRun, groups)
                    Dim r As DataRow = result.NewRow
                    For Each g As String In groups
                        r(g) = run(0)(g)
                    Next
                    ' Keys join values with tabs through Convert.ToString, so DBNull and an empty
                    ' string share a key. With one group, both keys are empty, and both
                    ' comparisons use the previous row.
                    Dim upperKey As String = Key(run(0), upper)
                    Dim othersKey As String = Key(run(0), others)
                    Dim previous As DataRow = If(lastOfUpper.ContainsKey(upperKey), lastOfUpper(upperKey), Nothing)
                    Dim samePeriod As DataRow = If(lastOfOthers.ContainsKey(othersKey), lastOfOthers(othersKey), Nothing)
                    For Each t As KeyValuePair(Of String, AggregateEnum) In totals
                        Dim name As String = SubtotalGroup.TotalName(t)
                        ' Values are rounded here, and the percentages below divide these rounded
                        ' values.
                        r(name) = SubtotalGroup.Compute(run, t.Key, t.Value, p.Decimals)
                        ' The grand proportion divides by the same total over all filtered rows.
                        ' For example, 30 out of 120 gives 25.
                        If p.GrandProportion Then r(name & "_总占比") = SubtotalGroup.Percent(r(name), SubtotalGroup.Compute(rows, t.Key, t.Value), p.Decimals)
                        ' The denominator is the upper run. With one group column, that run holds
                        ' the row's own rows, so the result is 100 apart from rounding.
                        If p.GroupProportion Then r(name & "_组占比") = SubtotalGroup.Percent(r(name), SubtotalGroup.Compute(upperRun, t.Key, t.Value), p.Decimals)
                        ' These cells stay DBNull when no earlier row matched.
                        If p.SamePeriodGrowth AndAlso samePeriod IsNot Nothing Then r(name & "_同比") = Growth(r(name), samePeriod(name), p.Decimals)
                        If p.CircleGrowth AndAlso previous IsNot Nothing Then r(name & "_环比") = Growth(r(name), previous(name), p.Decimals)
                    Next
                    result.Rows.Add(r)
                    ' A row is recorded only after its own values are computed, so it never
                    ' compares with itself.
                    lastOfUpper(upperKey) = r
                    lastOfOthers(othersKey) = r
                Next
            Next
            ' Subtotals need at least two group columns. Only the plain total columns are filled;
            ' the proportion and growth columns stay DBNull.
            If p.Subtotal AndAlso groups.Length > 1 Then AddTotalRow(result, block, totals, Convert.ToString(block(0)(groups(0))) & " 小计")
        Next
        If p.VerticalTotal Then AddTotalRow(result, rows, totals, "合计")
        Return result
    End Function

    Private Shared Function Key(ByVal row As DataRow, ByVal columns() As String) As String
        Return String.Join(vbTab, columns.Select(Function(c) Convert.ToString(row(c))))
    End Function

    ''' <summary>
    ''' 比上一期增长的百分数
    ''' </summary>
    Private Shared Function Growth(ByVal current As Object, ByVal last As Object, ByVal decimals As Integer) As Object
        Dim a, b As Decimal
        ' Example: current 120 and last 100 give Percent(20, 100) = 20. A last value of 0, or
        ' either value missing, gives DBNull.
        If Not Decimal.TryParse(Convert.ToString(current), a) OrElse Not Decimal.TryParse(Convert.ToString(last), b) Then Return DBNull.Value
        Return SubtotalGroup.Percent(a - b, b, decimals)
    End Function

    Private Sub AddTotalRow(ByVal result As System.Data.DataTable, ByVal rows As List(Of DataRow), ByVal totals As List(Of KeyValuePair(Of String, AggregateEnum)), ByVal caption As String)
        Dim r As DataRow = result.NewRow
        ' Column 0 is the first group column, which is always String when this method is called.
        r(0) = caption
        For Each t As KeyValuePair(Of String, AggregateEnum) In totals
            r(SubtotalGroup.TotalName(t)) = SubtotalGroup.Compute(rows, t.Key, t.Value, _Property.Decimals)
        Next
        result.Rows.Add(r)
    End Sub
End Class

''' <summary>
''' 交叉表的生成器：按设置表（CrossTableProperty）由数据表生成交叉统计表
''' </summary>
Partial Public Class CrossTableBuilder
    Private _Property As CrossTableProperty

    Friend Sub New(ByVal sheet As CrossTableProperty)
        _Property = sheet
    End Sub

    ''' <summary>
    ''' 由 source 中符合筛选条件的行生成交叉表：纵向分组列各值的组合为行，水平分组列各值的组合（以「_」相连）为列，单元格为统计值；
    ''' 按设置加上各行的合计列、横向和纵向占比列（百分数）、按合计降序、第一纵向分组列各值之后的小计行和最后的合计行
    ''' </summary>
    Friend Function Build(ByVal source As System.Data.DataTable) As System.Data.DataTable
        Dim p As CrossTableProperty = _Property
        Dim vGroups() As String = SubtotalGroup.SplitNames(p.CrossTableVGroups)
        Dim hGroups() As String = SubtotalGroup.SplitNames(p.CrossTableHGroups)
        Dim totals As List(Of KeyValuePair(Of String, AggregateEnum)) = SubtotalGroup.ParseTotals(p.CrossTableTotals)
        If vGroups.Length = 0 OrElse hGroups.Length = 0 OrElse totals.Count = 0 Then Throw New ArgumentException("请设置纵向分组列、水平分组列和统计列！")
        SubtotalGroup.CheckColumns(source, vGroups.Concat(hGroups).Concat(totals.Select(Function(t) t.Key)))
        ' Rows are sorted by the vertical groups so Runs yields one run per combination.
        Dim rows As List(Of DataRow) = SubtotalGroup.Sort(source.Select(p.CrossTableFilter & ""), vGroups)
        ' Sorting by the horizontal groups and taking one key per run lists each combination once,
        ' with nulls first. These keys set the order of the cell columns.
        Dim hKeys As List(Of String) = SubtotalGroup.Runs(SubtotalGroup.Sort(rows, hGroups), hGroups).Select(Function(run) HKey(run(0), hGroups)).ToList
        Dim hCaption As String = If(p.HorizontalProportionCaption & "" = "", "横向占比", p.HorizontalProportionCaption)
        Dim vCaption As String = If(p.VerticalProportionCaption & "" = "", "纵向占比", p.VerticalProportionCaption)
        Dim result As New System.Data.DataTable
        For Each g As String In vGroups
            result.Columns.Add(g, If(g Is vGroups(0) AndAlso (p.CrossTableVerticalTotal OrElse p.Subtotal), GetType(String), source.Columns(g).DataType))
        Next
        '各统计列：列名、水平分组值（合计列为Nothing）、统计项
        Dim cells As New List(Of Tuple(Of String, String, KeyValuePair(Of String, AggregateEnum)))
        ' A Nothing key is appended as the marker for the row-total column, which is named 合计.
        For Each k As String In hKeys.Concat(If(p.CrossTableHorizontalTotal, {CStr(Nothing)}, {}))
            For Each t As KeyValuePair(Of String, AggregateEnum) In totals
                ' With one total, the column name is just the key, such as 东_A. With several
                ' totals, the TotalName is appended, such as 东_A_金额.
                Dim name As String = If(k, "合计") & If(totals.Count > 1, "_" & SubtotalGroup.TotalName(t), "")
                cells.Add(Tuple.Create(name, k, t))
                result.Columns.Add(name, SubtotalGroup.TotalType(source, t))
                ' The row-total column gets no proportion columns.
                If k Is Nothing Then Continue For
                If p.HorizontalProportion Then result.Columns.Add(name & "_" & hCaption, GetType(Decimal))
                If p.VerticalProportion Then result.Columns.Add(name & "_" & vCaption, GetType(Decimal))
            Next
        Next
        ' Without subtotals, Runs gets no columns, so all rows form a single block.
        Dim blocks As List(Of List(Of DataRow)) = SubtotalGroup.Runs(rows, If(p.Subtotal AndAlso vGroups.Length > 1, vGroups.Take(1), {}))
        For Each block As List(Of DataRow) In blocks
            Dim runs As IEnumerable(Of List(Of DataRow)) = SubtotalGroup.Runs(block, vGroups)
            ' Ordering uses the first total over all of a run's rows and stays inside each block,
            ' so subtotal blocks keep their order. CompareValues ranks nulls lowest, so in
            ' descending order they come last.
            If p.CrossTableOrderByTotal Then runs = runs.OrderByDescending(Function(run) SubtotalGroup.Compute(run, totals(0).Key, totals(0).Value), Comparer(Of Object).Create(AddressOf SubtotalGroup.CompareValues))
            For Each run As List(Of DataRow) In runs
                Dim r As DataRow = AddRow(result, run, hGroups, cells)
                For Each g As String In vGroups
                    r(g) = run(0)(g)
                Next
                For Each c As Tuple(Of String, String, KeyValuePair(Of String, AggregateEnum)) In cells.Where(Function(x) x.Item2 IsNot Nothing)
                    ' The horizontal proportion divides the cell by the same total over the run's
                    ' rows across every horizontal key.
                    If p.HorizontalProportion Then r(c.Item1 & "_" & hCaption) = SubtotalGroup.Percent(r(c.Item1), SubtotalGroup.Compute(run, c.Item3.Key, c.Item3.Value), p.Decimals)
                    ' The vertical proportion divides by the total over all filtered rows that
                    ' have this horizontal key.
                    If p.VerticalProportion Then r(c.Item1 & "_" & vCaption) = SubtotalGroup.Percent(r(c.Item1), SubtotalGroup.Compute(rows.Where(Function(x) HKey(x, hGroups) = c.Item2), c.Item3.Key, c.Item3.Value), p.Decimals)
                Next
            Next
            ' Subtotal rows fill only the cells; the caption goes into column 0, which is String
            ' in this case.
            If p.Subtotal AndAlso vGroups.Length > 1 Then AddRow(result, block, hGroups, cells)(0) = Convert.ToString(block(0)(vGroups(0))) & " 小计"
        Next
        If p.CrossTableVerticalTotal Then AddRow(result, rows, hGroups, cells)(0) = "合计"
        Return result
    End Function

    ''' <summary>
    ''' 加入一行，各统计列为 rows 中对应水平分组值的行的统计值
    ''' </summary>
    Private Function AddRow(ByVal result As System.Data.DataTable, ByVal rows As List(Of DataRow), ByVal hGroups() As String, ByVal cells As List(Of Tuple(Of String, String, KeyValuePair(Of String, AggregateEnum)))) As DataRow
        ' Rows.Add with no values appends an empty row first, and the cells are filled afterwards.
        Dim r As DataRow = result.Rows.Add()
        For Each c As Tuple(Of String, String, KeyValuePair(Of String, AggregateEnum)) In cells
            ' A Nothing key, which marks the row-total column, takes every row.
            r(c.Item1) = SubtotalGroup.Compute(rows.Where(Function(x) c.Item2 Is Nothing OrElse HKey(x, hGroups) = c.Item2), c.Item3.Key, c.Item3.Value, _Property.Decimals)
        Next
        Return r
    End Function

    ''' <summary>
    ''' 水平分组各列的值以「_」相连，空值为「(空)」
    ''' </summary>
    Private Shared Function HKey(ByVal row As DataRow, ByVal hGroups() As String) As String
        ' Example: 东 and DBNull give 东_(空).
        Return String.Join("_", hGroups.Select(Function(g) If(row(g) Is DBNull.Value, "(空)", Convert.ToString(row(g)))))
    End Function
End Class

''' <summary>
''' 关联表的生成
''' </summary>
Partial Public Class JoinTableProperty
    ''' <summary>
    ''' 各关联表的连接：LinkTables 以分号分隔，每个写成「[Inner|Left|Right ]表名:列=关联列,列=关联列」，左边的列属于基表或写成「表名.列名」
    ''' </summary>
    Friend Function Links(ByVal baseTable As String) As List(Of SQLRelationTable)
        Dim result As New List(Of SQLRelationTable)
        ' Example: "Left 订单明细:订单.编号=订单编号" gives mode Left, left table 订单, Column {编号} and
        ' RelationColumn {订单编号}.
        For Each item As String In If(_LinkTables, "").Split(";"c).Select(Function(x) x.Trim).Where(Function(x) x <> "")
            Dim link As New SQLRelationTable With {.Table = baseTable, .JoinMode = JoinModeEnum.Inner}
            Dim words() As String = item.Split({" "c}, 2)
            ' The first word becomes the join mode only when it parses as a JoinModeEnum name,
            ' ignoring case; in that case it is removed from the item.
            If words.Length = 2 AndAlso [Enum].TryParse(words(0), True, link.JoinMode) Then item = words(1).Trim
            Dim i As Integer = item.IndexOf(":"c)
            ' i <= 0 covers both a missing colon and an empty table name.
            If i <= 0 Then Throw New ArgumentException("关联表 " & item & " 没有写连接的列！")
            link.RelationTable = item.Substring(0, i).Trim
            Dim pairs As String()() = SubtotalGroup.SplitNames(item.Substring(i + 1)).Select(Function(pair) pair.Split("="c).Select(Function(x) x.Trim).ToArray).ToArray
            If pairs.Length = 0 OrElse pairs.Any(Function(pair) pair.Length <> 2) Then Throw New ArgumentException("关联表 " & link.RelationTable & " 的列须写成「列=关联列」！")
            ' Only the first pair's prefix sets the left table, and every pair's column keeps only
            ' the text after its last dot.
            If pairs(0)(0).Contains(".") Then link.Table = pairs(0)(0).Substring(0, pairs(0)(0).LastIndexOf("."c))
            link.Column = pairs.Select(Function(pair) pair(0).Substring(pair(0).LastIndexOf("."c) + 1)).ToArray
            link.RelationColumn = pairs.Select(Function(pair) pair(1)).ToArray
            result.Add(link)
        Next
        Return result
    End Function

    ''' <summary>
    ''' 生成关联表：基表（为空时为 current）的各行与各关联表中列值相同的行相连（Left 保留没有相连的左边行，Right 保留没有相连的关联表行），
    ''' 取所列各列（重名的列名前加「表名_」），再按筛选条件、排序、去除重复行和前几行取舍
    ''' </summary>
    Friend Function Build(ByVal current As System.Data.DataTable) As System.Data.DataTable
        Dim ds As DataSet = FriendProperties.DbDataset
        Dim baseName As String = If(_BaseTable & "" = "", current.TableName, _BaseTable)
        Dim tables As New List(Of System.Data.DataTable)
        ' The base table and every linked table must exist in the dataset and must not start with
        ' the system table prefix.
        For Each name As String In {baseName}.Concat(Links(baseName).Select(Function(l) l.RelationTable))
            If Not ds.Tables.Contains(name) OrElse name.StartsWith(ProjectFunction.SystemTablePrefix) Then Throw New ArgumentException("项目中没有表 " & name & "！")
            tables.Add(ds.Tables(name))
        Next
        '每个结果行为各表的一行（按表名），没有相连的表为Nothing
        Dim records As List(Of Dictionary(Of String, DataRow)) = tables(0).Rows.Cast(Of DataRow).Select(Function(r) New Dictionary(Of String, DataRow)(StringComparer.OrdinalIgnoreCase) From {{baseName, r}}).ToList
        For Each link As SQLRelationTable In Links(baseName)
            ' The left table must appear before the relation table in the list, so links are
            ' resolved in the order written: base A, then B linked to A, then C linked to B.
            If Not tables.Take(tables.FindIndex(Function(t) t.TableName = link.RelationTable)).Any(Function(t) t.TableName = link.Table) Then Throw New ArgumentException("关联表 " & link.RelationTable & " 所连接的表 " & link.Table & " 不在它之前！")
            SubtotalGroup.CheckColumns(ds.Tables(link.Table), link.Column)
            SubtotalGroup.CheckColumns(ds.Tables(link.RelationTable), link.RelationColumn)
            Dim linked As New List(Of Dictionary(Of String, DataRow))
            Dim used As New HashSet(Of DataRow)
            For Each record As Dictionary(Of String, DataRow) In records
                Dim left As DataRow = If(record.ContainsKey(link.Table), record(link.Table), Nothing)
                ' Every column pair must match as strings, which Option Compare Text compares
                ' case-insensitively. A DBNull left value never matches, and a record without the
                ' left table matches nothing.
                Dim matches As List(Of DataRow) = If(left Is Nothing, New List(Of DataRow), ds.Tables(link.RelationTable).Rows.Cast(Of DataRow).Where(Function(r) Enumerable.Range(0, link.Column.Length).All(Function(k) left(link.Column(k)) IsNot DBNull.Value AndAlso Convert.ToString(left(link.Column(k))) = Convert.ToString(r(link.RelationColumn(k))))).ToList)
                For Each m As DataRow In matches
                    ' Each match yields a copy of the record plus the related row, so a base row
                    ' with three matches becomes three records.
                    linked.Add(New Dictionary(Of String, DataRow)(record, StringComparer.OrdinalIgnoreCase) From {{link.RelationTable, m}})
                    used.Add(m)
                Next
                ' Unmatched records are dropped unless the mode is Left, which keeps them without
                ' this table.
                If matches.Count = 0 AndAlso link.JoinMode = JoinModeEnum.Left Then linked.Add(record)
            Next
            If link.JoinMode = JoinModeEnum.Right Then
                ' Related rows that no record matched are added as records holding only that
                ' table, so their other columns come out DBNull.
                For Each r As DataRow In ds.Tables(link.RelationTable).Rows.Cast(Of DataRow).Where(Function(x) Not used.Contains(x))
                    linked.Add(New Dictionary(Of String, DataRow)(StringComparer.OrdinalIgnoreCase) From {{link.RelationTable, r}})
                Next
            End If
            ' Each link replaces the record list, so later links work on the result of the earlier
            ' joins.
            records = linked
        Next
        '所取的各列：表名和列名
        Dim columns As New List(Of KeyValuePair(Of String, String))
        If SubtotalGroup.SplitNames(_Columns).Length = 0 Then
            columns.AddRange(tables.SelectMany(Function(t) t.Columns.Cast(Of DataColumn).Select(Function(c) New KeyValuePair(Of String, String)(t.TableName, c.ColumnName))))
        Else
            For Each name As String In SubtotalGroup.SplitNames(_Columns)
                Dim i As Integer = name.LastIndexOf("."c)
                ' A name with no dot belongs to the base table: 订单.日期 gives (订单, 日期), and 日期 gives
                ' (base, 日期).
                Dim column As New KeyValuePair(Of String, String)(If(i < 0, baseName, name.Substring(0, i)), name.Substring(i + 1))
                If Not tables.Any(Function(t) t.TableName = column.Key) Then Throw New ArgumentException("列 " & name & " 所属的表不在关联的表中！")
                SubtotalGroup.CheckColumns(ds.Tables(column.Key), {column.Value})
                columns.Add(column)
            Next
        End If
        Dim result As New System.Data.DataTable
        For Each c As KeyValuePair(Of String, String) In columns
            ' A repeated column name gets its table prefix. When the base table and 订单 both have
            ' ID, the second becomes 订单_ID.
            result.Columns.Add(If(result.Columns.Contains(c.Value), c.Key & "_" & c.Value, c.Value), ds.Tables(c.Key).Columns(c.Value).DataType)
        Next
        For Each record As Dictionary(Of String, DataRow) In records
            ' Columns from tables missing in a record, as happens after Left or Right joins, come
            ' out DBNull.
            result.Rows.Add(columns.Select(Function(c) If(record.ContainsKey(c.Key), record(c.Key)(c.Value), DBNull.Value)).ToArray)
        Next
        ' _Filter and _Order act as the view's RowFilter and Sort, and & "" turns Nothing into no
        ' filter or no sort.
        Dim view As New DataView(result, _Filter & "", _Order & "", DataViewRowState.CurrentRows)
        ' The distinct option compares all result columns.
        result = If(_Distinct, view.ToTable(True, result.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName).ToArray), view.ToTable)
        Dim top As Integer
        If _Top & "" <> "" Then
            If Not Integer.TryParse(_Top, top) OrElse top < 0 Then Throw New ArgumentException("前几行须为整数：" & _Top)
            ' Removes the row at index top until Count equals top, so "0" empties the table and
            ' "3" keeps the first three rows.
            Do While result.Rows.Count > top
                result.Rows.RemoveAt(top)
            Loop
        End If
        Return result
    End Function
End Class
