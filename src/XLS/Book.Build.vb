Option Compare Text

Imports C1.C1Excel

Namespace XLS
Partial Public Class Book

#Region "生成事件"
    ''' <summary>
    ''' During Build these fire in this order: BeforeBuild, then the page, group and detail events
    ''' as rows are written, then AfterBuild last.
    ''' </summary>
    Public Event BeforeBuild(ByVal sender As Object, ByVal e As BuildEventArgs)
    Public Event AfterBuild(ByVal sender As Object, ByVal e As BuildEventArgs)
    Public Event BuildDetail(ByVal sender As Object, ByVal e As DetailEventArgs)
    Public Event BuildPageHeader(ByVal sender As Object, ByVal e As PageHeaderEventArgs)
    Public Event BuildPageFooter(ByVal sender As Object, ByVal e As PageFooterEventArgs)
    Public Event BuildGroupHeader(ByVal sender As Object, ByVal e As GroupHeaderEventArgs)
    Public Event BuildGroupFooter(ByVal sender As Object, ByVal e As GroupFooterEventArgs)
#End Region

#Region "按模板生成"

    '模板第一个工作表中各行的种类
    Private Enum RowKind
        [Static]
        Detail
        GroupHeader
        GroupFooter
    End Enum

    ''' <summary>
    ''' Group 1 is the statistic, 2 the column, 3 the format and 4 the {name}. For example,
    ''' "[Sum(Amount):N2]" gives Sum, Amount and N2; "[Name]" gives only group 2; "{Title}" gives
    ''' only group 4.
    ''' </summary>
    Private Shared ReadOnly MarkPattern As New System.Text.RegularExpressions.Regex("\[(?:(Sum|Count|Avg|Max|Min)\()?([^\[\]():]+)\)?(?::([^\[\]]+))?\]|\{([^{}]+)\}")
    ''' <summary>
    ''' The whole cell text must be the tag. For example, "&lt;GroupHeader:Region:NewPage&gt;" gives
    ''' GroupHeader, Region and ":NewPage".
    ''' </summary>
    Private Shared ReadOnly TagPattern As New System.Text.RegularExpressions.Regex("^<(GroupHeader|GroupFooter):([^:>]+)(:NewPage)?>$")

    '模板工作表
    Private _templateSheet As XLSheet
    '各模板行的种类
    Private _rowKinds As List(Of RowKind)

    ''' <summary>
    ''' 用 template（C1XLBook）的第一个工作表为模板，以 table 的行生成报表到本工作簿的第一个工作表。
    ''' 模板中：含 [列名] 或 [列名:格式] 的行是细节行，每个数据行输出一次；
    ''' 某个单元格为 &lt;GroupHeader:列名&gt; 或 &lt;GroupFooter:列名&gt; 的行是该列分组的组标题或组标尾，
    ''' 每组开始或结束时输出一次（组标题加 :NewPage 时每组另起一页）；
    ''' [Sum(列名)]、[Count(列名)]、[Avg(列名)]、[Max(列名)]、[Min(列名)] 是统计：组标尾中统计本组的行，其他行中统计全部行；
    ''' {名称} 取 Marks 中的值。细节行之前的其他行为表头，之后的为表尾，各输出一次。
    ''' 数据行按分组列排序（同组内保持原有次序），分组依次嵌套。生成时引发各生成事件。
    ''' </summary>
    Friend Sub Build(ByVal template As C1XLBook, ByVal table As System.Data.DataTable)
        ' Every piece of per-build state is reset here, before the template rows are classified.
        _templateSheet = template.Sheets(0)
        _tableName = table.TableName
        _rowCount = _templateSheet.Rows.Count
        _colCount = _templateSheet.Columns.Count
        _headerGroups = New GroupRegionCollection
        _footerGroups = New GroupRegionCollection
        _rowKinds = New List(Of RowKind)
        _pageBreaks = New List(Of Integer)
        ' Classifying fills _rowKinds and, as a side effect, the header and footer group regions,
        ' so it must run before the group columns are collected.
        For r As Integer = 0 To _rowCount - 1
            _rowKinds.Add(Me.ClassifyRow(r))
        Next
        ' Header groups come first, in template order, then any footer-only columns. This list
        ' sets the nesting, with the outermost group first.
        Dim groupColumns As New List(Of String)
        For Each g As GroupRegion In _headerGroups.Concat(_footerGroups)
            If Not groupColumns.Contains(g.ColumnName) Then groupColumns.Add(g.ColumnName)
        Next
        Dim rows As IEnumerable(Of System.Data.DataRow) = table.Select()
        If groupColumns.Count > 0 Then
            ' OrderBy and ThenBy are stable sorts, so rows with equal group values keep their
            ' table order.
            Dim ordered As IOrderedEnumerable(Of System.Data.DataRow) = rows.OrderBy(Function(dr) dr(groupColumns(0)))
            For Each c As String In groupColumns.Skip(1)
                Dim column As String = c
                ordered = ordered.ThenBy(Function(dr) dr(column))
            Next
            rows = ordered
        End If
        Dim allRows As List(Of System.Data.DataRow) = rows.ToList()
        Dim target As XLSheet = _book.Sheets(0)
        ' Only columns up to the template's column count get a copied width.
        For c As Integer = 0 To _colCount - 1
            target.Columns(c).Width = _templateSheet.Columns(c).Width
        Next
        RaiseEvent BeforeBuild(Me, New BuildEventArgs(Me))
        _currentRow = 0
        ' Template rows before firstBody are the head and rows after lastBody are the tail. Static
        ' rows between the two are never written.
        Dim firstBody As Integer = _rowKinds.FindIndex(Function(k) k <> RowKind.Static)
        Dim lastBody As Integer = _rowKinds.FindLastIndex(Function(k) k <> RowKind.Static)
        Dim pageRows As New List(Of System.Data.DataRow)
        RaiseEvent BuildPageHeader(Me, New PageHeaderEventArgs(Me))
        ' When the template has no detail or group rows (firstBody = -1), every template row is
        ' written once and the data loop is skipped.
        For r As Integer = 0 To If(firstBody < 0, _rowCount, firstBody) - 1
            ' With no data row, [column] marks come out empty and statistics cover all rows.
            Me.WriteRow(target, r, Nothing, allRows)
        Next
        If firstBody >= 0 Then
            Dim groupRows As New Dictionary(Of String, List(Of System.Data.DataRow))
            Dim previous As System.Data.DataRow = Nothing
            For Each dr As System.Data.DataRow In allRows
                '第一个值变化的分组，它和它的下级分组结束并重新开始
                Dim level As Integer = 0
                If previous IsNot Nothing Then
                    level = groupColumns.FindIndex(Function(c) Not Object.Equals(previous(c), dr(c)))
                    If level < 0 Then level = groupColumns.Count
                    ' Footers close from the innermost group outward.
                    For g As Integer = groupColumns.Count - 1 To level Step -1
                        Me.WriteGroupFooters(target, groupColumns(g), groupRows(groupColumns(g)), allRows)
                    Next
                End If
                For g As Integer = level To groupColumns.Count - 1
                    groupRows(groupColumns(g)) = New List(Of System.Data.DataRow)
                    ' A page break is placed only before a group that is not the first and only
                    ' when one of that column's header regions has :NewPage.
                    Dim newPage As Boolean = previous IsNot Nothing AndAlso _headerGroups.Any(Function(h) h.ColumnName = groupColumns(g) AndAlso h.BreakPage)
                    If newPage Then
                        RaiseEvent BuildPageFooter(Me, New PageFooterEventArgs(Me, pageRows, allRows))
                        pageRows = New List(Of System.Data.DataRow)
                        ' The recorded break is the target row where the new group header starts.
                        _pageBreaks.Add(_currentRow)
                        target.Rows(_currentRow).PageBreak = True
                        RaiseEvent BuildPageHeader(Me, New PageHeaderEventArgs(Me))
                    End If
                    RaiseEvent BuildGroupHeader(Me, New GroupHeaderEventArgs(Me, _tableName, groupColumns(g), dr, newPage))
                    For Each h As GroupRegion In _headerGroups.Where(Function(x) x.ColumnName = groupColumns(g))
                        ' The region gets the group's list while it is still empty. Later data
                        ' rows are added to this same list object, so the list grows as the group
                        ' fills.
                        h.DataRows = groupRows(groupColumns(g))
                        For r As Integer = h._startRow To h._endRow
                            ' Header rows take their values from the group's first data row, but
                            ' their statistics cover all rows.
                            Me.WriteRow(target, r, dr, allRows)
                        Next
                    Next
                Next
                ' Each data row joins the list of every open group, from the outermost to the
                ' innermost.
                For Each c As String In groupColumns
                    groupRows(c).Add(dr)
                Next
                pageRows.Add(dr)
                RaiseEvent BuildDetail(Me, New DetailEventArgs(Me, dr, "Detail"))
                ' Every detail row of the template is written for each data row, in template
                ' order.
                For r As Integer = firstBody To lastBody
                    If _rowKinds(r) = RowKind.Detail Then Me.WriteRow(target, r, dr, allRows)
                Next
                previous = dr
            Next
            ' If there were any data rows, all groups still open are closed at the end.
            If previous IsNot Nothing Then
                For g As Integer = groupColumns.Count - 1 To 0 Step -1
                    Me.WriteGroupFooters(target, groupColumns(g), groupRows(groupColumns(g)), allRows)
                Next
            End If
            For r As Integer = lastBody + 1 To _rowCount - 1
                Me.WriteRow(target, r, Nothing, allRows)
            Next
        End If
        ' The last page footer covers the rows since the last break. It is raised even when the
        ' template has no body rows.
        RaiseEvent BuildPageFooter(Me, New PageFooterEventArgs(Me, pageRows, allRows))
        RaiseEvent AfterBuild(Me, New BuildEventArgs(Me))
    End Sub

    ''' <summary>
    ''' 判断模板行的种类；组标题、组标尾行记入 _headerGroups、_footerGroups（相邻的同列同种行并为一组区域）
    ''' </summary>
    Private Function ClassifyRow(ByVal r As Integer) As RowKind
        ' Columns are scanned left to right, and the first tag cell decides the row's kind at
        ' once.
        Dim detail As Boolean = False
        For c As Integer = 0 To _colCount - 1
            Dim text As String = _templateSheet(r, c).Text
            Dim tag As System.Text.RegularExpressions.Match = TagPattern.Match(text)
            If tag.Success Then
                Dim isHeader As Boolean = tag.Groups(1).Value = "GroupHeader"
                Dim groups As GroupRegionCollection = If(isHeader, _headerGroups, _footerGroups)
                Dim last As GroupRegion = groups.LastOrDefault()
                ' A tag row right after a region of the same kind and column extends that region.
                ' For example, rows 3 and 4 both tagged <GroupHeader:Region> become one region
                ' covering rows 3 to 4, and :NewPage is read only from the first of them.
                If last IsNot Nothing AndAlso last.ColumnName = tag.Groups(2).Value AndAlso last._endRow = r - 1 Then
                    last._endRow = r
                Else
                    groups.Add(New GroupRegion With {.TableNmae = _tableName, .ColumnName = tag.Groups(2).Value, ._startRow = r, ._endRow = r, .BreakPage = tag.Groups(3).Success})
                End If
                Return If(isHeader, RowKind.GroupHeader, RowKind.GroupFooter)
            End If
            For Each m As System.Text.RegularExpressions.Match In MarkPattern.Matches(text)
                ' Only a plain [column] mark makes a detail row; a row holding only statistics or
                ' {name} marks stays static.
                If m.Groups(2).Success AndAlso m.Groups(2).Value <> "" AndAlso Not m.Groups(1).Success Then detail = True
            Next
        Next
        Return If(detail, RowKind.Detail, RowKind.Static)
    End Function

    Private Sub WriteGroupFooters(ByVal target As XLSheet, ByVal column As String, ByVal rows As List(Of System.Data.DataRow), ByVal allRows As List(Of System.Data.DataRow))
        ' The event is raised before the footer rows are written.
        RaiseEvent BuildGroupFooter(Me, New GroupFooterEventArgs(Me, _tableName, column, rows, allRows))
        For Each f As GroupRegion In _footerGroups.Where(Function(x) x.ColumnName = column)
            f.DataRows = rows
            For r As Integer = f._startRow To f._endRow
                ' Footer rows take their values from the group's last data row and compute
                ' statistics over the group's rows only.
                Me.WriteRow(target, r, rows.Last(), rows)
            Next
        Next
    End Sub

    ''' <summary>
    ''' 把模板第 r 行写到目标工作表的当前行：样式和行高照搬，标记用 dataRow 的值、rows 的统计和 Marks 填入，
    ''' 分组标记单元格留空；然后当前行下移一行
    ''' </summary>
    Private Sub WriteRow(ByVal target As XLSheet, ByVal r As Integer, ByVal dataRow As System.Data.DataRow, ByVal rows As List(Of System.Data.DataRow))
        ' Each call writes exactly one target row and moves _currentRow down by one.
        target.Rows(_currentRow).Height = _templateSheet.Rows(r).Height
        For c As Integer = 0 To _colCount - 1
            Dim source As XLCell = _templateSheet(r, c)
            Dim cell As XLCell = target(_currentRow, c)
            cell.Style = source.Style
            Dim text As String = source.Text
            ' Tag cells keep their style but are left empty in the output.
            If TagPattern.IsMatch(text) Then
                cell.Value = Nothing
                Continue For
            End If
            Dim matches As System.Text.RegularExpressions.MatchCollection = MarkPattern.Matches(text)
            If matches.Count = 0 Then
                cell.Value = source.Value
            ElseIf matches.Count = 1 AndAlso matches(0).Value = text Then
                '整个单元格是一个标记时保留值的类型（数字仍是数字）
                cell.Value = Me.MarkValue(matches(0), dataRow, rows, False)
            Else
                ' A cell holding several marks, or a mark mixed with text, gets each mark replaced
                ' by its text; a Nothing value becomes an empty string.
                cell.Value = MarkPattern.Replace(text, Function(m) Convert.ToString(Me.MarkValue(m, dataRow, rows, True)))
            End If
        Next
        _currentRow += 1
    End Sub

    ''' <summary>
    ''' 标记的值：{名称} 取 Marks；统计标记统计 rows 中该列的非空值；[列名] 取 dataRow 的值，有格式时按格式转成文本
    ''' </summary>
    Private Function MarkValue(ByVal m As System.Text.RegularExpressions.Match, ByVal dataRow As System.Data.DataRow, ByVal rows As List(Of System.Data.DataRow), ByVal asText As Boolean) As Object
        ' An unknown {name} gives Nothing.
        If m.Groups(4).Success Then
            If _marks.ContainsKey(m.Groups(4).Value) Then Return _marks(m.Groups(4).Value)
            Return Nothing
        End If
        Dim column As String = m.Groups(2).Value
        Dim value As Object
        If m.Groups(1).Success Then
            ' DBNull values are dropped first, so Count counts only non-null values.
            Dim values As List(Of Object) = rows.Select(Function(dr) dr(column)).Where(Function(v) Not IsDBNull(v)).ToList()
            Select Case m.Groups(1).Value
                Case "Count"
                    value = values.Count
                Case "Sum"
                    ' Sum over no values gives 0.
                    value = values.Sum(Function(v) CDec(v))
                Case "Avg"
                    ' Avg over no values gives Nothing instead of failing.
                    value = If(values.Count = 0, CObj(Nothing), values.Average(Function(v) CDec(v)))
                Case "Max"
                    ' Max and Min compare the raw values with the default comparer; Case Else
                    ' covers Min.
                    value = If(values.Count = 0, Nothing, values.Max())
                Case Else
                    value = If(values.Count = 0, Nothing, values.Min())
            End Select
        ElseIf dataRow IsNot Nothing Then
            value = dataRow(column)
        Else
            value = Nothing
        End If
        If IsDBNull(value) Then value = Nothing
        ' With no format, a Decimal result such as a Sum is stored as a Double.
        If TypeOf value Is Decimal AndAlso Not m.Groups(3).Success Then value = CDbl(value)
        ' The format is applied only to IFormattable values, using the current culture. For
        ' example, 1234.5 with N2 gives 1,234.50 in an English culture.
        If m.Groups(3).Success AndAlso TypeOf value Is IFormattable Then Return CType(value, IFormattable).ToString(m.Groups(3).Value, Nothing)
        Return value
    End Function

    ''' <summary>
    ''' 把生成的工作簿保存到文件
    ''' </summary>
    Friend Sub Save(ByVal fileName As String)
        _book.Save(fileName)
    End Sub

#End Region

End Class
End Namespace
