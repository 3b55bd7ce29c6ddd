Option Compare Text

''' <summary>
''' 数据表控件：结构改变（增删改列）之后的刷新
''' </summary>
Partial Public Class Table

    ''' <summary>
    ''' 本表所基于的项目数据表
    ''' </summary>
    Friend ReadOnly Property DataTable() As DataTable
        Get
            ' The project table is looked up by the base table's name on each access, so no
            ' reference to it is held.
            Return GlobalProperties.DataTables(BaseTable.TableName)
        End Get
    End Property

    ''' <summary>
    ''' 列增加、删除或修改之后：字段组与数据表的列对齐，表格重新生成各列
    ''' </summary>
    Friend Sub ColumnsChanged()
        ' Settings are aligned with the columns first, because ApplySettingsToGrid reads one for
        ' each grid column.
        DataTable.DataCols.Refresh()
        If _grid IsNot Nothing AndAlso _grid.DataSource Is _View Then
            ' Clearing and resetting the source makes the grid regenerate its columns for the new
            ' schema. A grid showing subtotals or another table is left alone.
            _grid.DataSource = Nothing
            _grid.DataSource = _View
            ApplySettingsToGrid()
        End If
    End Sub
End Class

Partial Public Class Table
    ''' <summary>
    ''' 作为关系的子表：视图随上级表视图的当前行，只显示其子行（显示本表的表格换列表时先脱开，Mono的表格会按旧的行号移动）
    ''' </summary>
    Friend Sub LinkParent(ByVal parent As Table, ByVal relationName As String)
        ' The grid is touched only if it shows this view, and it gets its settings back after
        ' rebinding.
        Dim shown As Boolean = _grid IsNot Nothing AndAlso _grid.DataSource Is _View
        If shown Then _grid.DataSource = Nothing
        _parentTable = parent
        ' With the parent's view as source and the relation as member, this view lists only the
        ' child rows of the parent's current row and follows it as it moves.
        _View.DataSource = parent.View
        _View.DataMember = relationName
        If shown Then
            _grid.DataSource = _View
            ApplySettingsToGrid()
        End If
    End Sub

    ''' <summary>
    ''' 不再作为子表：视图恢复显示本表全部行（显示本表的表格换列表时先脱开，同 LinkParent）
    ''' </summary>
    Friend Sub UnlinkParent()
        Dim bt As System.Data.DataTable = BaseTable
        Dim shown As Boolean = _grid IsNot Nothing AndAlso _grid.DataSource Is _View
        If shown Then _grid.DataSource = Nothing
        _parentTable = Nothing
        '先换列表（Mono 随之清空本表的行所没有的关系名）：视图不经过上级表的行，随本表显示的表不失去关系名
        _View.DataSource = bt
        ' The empty member makes the view list the base table itself.
        _View.DataMember = ""
        If shown Then
            _grid.DataSource = _View
            ApplySettingsToGrid()
        End If
    End Sub
End Class

Partial Public Class Table
    ''' <summary>
    ''' 表格显示本表时，按表的设置决定能否编辑、增删行、调整和拖动列，按列的标题和设置显示各列
    ''' </summary>
    Friend Sub ApplySettingsToGrid()
        ' Nothing happens while the grid shows subtotals or another table.
        If _grid Is Nothing OrElse _grid.DataSource IsNot _View Then Exit Sub
        Dim s As GridSettings = DataTable.Settings
        _grid.ReadOnly = Not s.AllowEdit
        _grid.AllowUserToAddRows = s.AllowAddNew
        _grid.AllowUserToDeleteRows = s.AllowDelete
        _grid.AllowUserToResizeColumns = s.AllowResizeColumn
        _grid.AllowUserToResizeRows = s.AllowResizeRow
        _grid.AllowUserToOrderColumns = s.AllowDragColumn
        ' Visual styles are used only when wanted and the header style has no custom colors, since
        ' visual styles would override those colors.
        _grid.EnableHeadersVisualStyles = s.SystemVisualStyle AndAlso _grid.ColumnHeadersDefaultCellStyle.BackColor.IsEmpty AndAlso _grid.ColumnHeadersDefaultCellStyle.ForeColor.IsEmpty
        ' Boolean columns are swapped and the saved view applied before the loop, so it sees the
        ' final column set.
        ShowBooleanFormats()
        ApplyViewToGrid()
        For Each c As DataGridViewColumn In _grid.Columns
            Dim dc As DataCol = DataTable.DataCols(c.DataPropertyName)
            If dc Is Nothing Then Continue For
            ' Each mapped column is reset to its base caption, read-only flag, unset alignment and
            ' empty format, so an earlier apply leaves nothing behind. Columns without settings
            ' stop here.
            c.HeaderText = dc.BaseColumn.Caption
            c.ReadOnly = dc.BaseColumn.ReadOnly
            c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet
            c.HeaderCell.Style.Alignment = DataGridViewContentAlignment.NotSet
            c.DefaultCellStyle.Format = ""
            If Not dc.HasSettings Then Continue For
            Dim cs As ColumnProperties = dc.Settings
            ' A column is editable only if its settings allow it and the base column is not
            ' read-only.
            c.ReadOnly = Not cs.AllowEdit OrElse dc.BaseColumn.ReadOnly
            Select Case cs.TextAlign
                Case TextAlignEnum.Left : c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                Case TextAlignEnum.Center : c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                Case TextAlignEnum.Right : c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            End Select
            ' TextAlignFixed indexes NotSet, Left, Center, Right, so 0 leaves the header alignment
            ' to the grid.
            c.HeaderCell.Style.Alignment = {DataGridViewContentAlignment.NotSet, DataGridViewContentAlignment.MiddleLeft, DataGridViewContentAlignment.MiddleCenter, DataGridViewContentAlignment.MiddleRight}(cs.TextAlignFixed)
            ' Numbers get a custom format. Symbol $, thousands on, 1 fixed digit, 2 fixed decimals
            ' and no percent give '$'#,#0.00, which shows 1234.5 as $1,234.50. Without fixed
            ' decimals the 0s become #, dropping trailing zeros, and an empty symbol falls back to
            ' ¥.
            Select Case Type.GetTypeCode(dc.BaseColumn.DataType)
                Case TypeCode.Byte, TypeCode.Int16, TypeCode.Int32, TypeCode.Int64, TypeCode.Single, TypeCode.Double, TypeCode.Decimal
                    '数值格式：货币符号、千位分隔符、固定整数位数、最多（或固定）Decimals位小数、百分比
                    c.DefaultCellStyle.Format = If(cs.ShowCurrencySymbol, "'" & If(String.IsNullOrEmpty(cs.CurrencySymbol), "¥", cs.CurrencySymbol) & "'", "") & If(cs.ThousandSeparator, "#,#", "") & New String("0"c, Math.Max(cs.FixedDigits, 1)) &
                        If(cs.Decimals > 0, "." & New String(If(cs.FixedDecimals, "0"c, "#"c), cs.Decimals), "") & If(cs.PercentStyle, "%", "")
                Case TypeCode.DateTime
                    ' The enum's value indexes the list, whose first entry is empty.
                    If cs.DateTimeFormat <> DateTimeFormatEnum.Default Then c.DefaultCellStyle.Format = {"", "d", "g", "G", "t", "T"}(cs.DateTimeFormat)
            End Select
        Next
        _grid.Invalidate()
        ' This must come last: ShowSubtotals captures the columns configured above before it swaps
        ' in the subtotal table.
        ShowSubtotals()
    End Sub

    ''' <summary>
    ''' 逻辑列设了逻辑格式（如 男;女）时以文字列显示，否则以复选框列显示；换列时列的位置、宽度和显示与否不变
    ''' </summary>
    Private Sub ShowBooleanFormats()
        ' The columns are copied to a list because they are inserted and removed inside the loop.
        For Each c As DataGridViewColumn In _grid.Columns.Cast(Of DataGridViewColumn).ToList
            Dim dc As DataCol = DataTable.DataCols(c.DataPropertyName)
            ' A column is swapped only if its kind is wrong: still a check box though texts are
            ' set, or not a check box though none are. Other columns are skipped.
            If dc Is Nothing OrElse dc.BaseColumn.DataType IsNot GetType(Boolean) OrElse (dc.BooleanTexts IsNot Nothing) <> TypeOf c Is DataGridViewCheckBoxColumn Then Continue For
            Dim n As DataGridViewColumn = If(dc.BooleanTexts IsNot Nothing, New C1.Win.C1FlexGrid.Column, New DataGridViewCheckBoxColumn)
            n.Name = c.Name
            n.DataPropertyName = c.DataPropertyName
            n.ValueType = GetType(Boolean)
            n.Width = c.Width
            n.Visible = c.Visible
            'Mono 换列表时只去掉自动生成的列：换上的列同样算作自动生成的，换列表时不留在表格中
            GetType(DataGridViewColumn).GetProperty("AutoGenerated", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)?.SetValue(n, True)
            ' The display position is read before the swap and restored after, because inserting
            ' and removing columns shifts display indexes.
            Dim shownAt As Integer = c.DisplayIndex
            ' The new column goes in at the old one's index before that one is removed, so the
            ' collection index is kept too.
            _grid.Columns.Insert(c.Index, n)
            _grid.Columns.Remove(c)
            n.DisplayIndex = shownAt
        Next
    End Sub
End Class

''' <summary>
''' 表的视图：布局存为项目自用表 TableViews 的一行（表名、视图名及所保存的各项），没保存的项为空
''' </summary>
Partial Public Class Table
    '最近应用的视图，表格重新显示本表时再按它排列各列
    Private _appliedView As DataRow

    ''' <summary>
    ''' 视图表
    ''' </summary>
    Friend Shared Function ViewsTable() As System.Data.DataTable
        ' Every item is stored as text and parsed back by ApplyView and ApplyViewToGrid.
        Dim t As System.Data.DataTable = ProjectFunction.SystemTable("TableViews")
        If t.Columns.Count = 0 Then
            For Each name As String In {"Table", "Name", "Sort", "Filter", "ColumnString", "ColumnVisible", "ColumnWidth", "RowHeight", "PrintInfo", "MergeCols", "MergeSort", "MergeMode", "Subtotal"}
                t.Columns.Add(name, GetType(String))
            Next
        End If
        Return t
    End Function

    ''' <summary>
    ''' 把本表当前的布局中 options 所选的各项（依次为排序、筛选、列位置、列显示、列宽、打印、合并、小计、行高）存为视图 name，同名视图被替换
    ''' </summary>
    Friend Sub SaveView(ByVal name As String, ByVal options() As Boolean)
        Dim views As System.Data.DataTable = ViewsTable()
        ' Rows with the same table and name are removed first, ignoring case under Option Compare
        ' Text, so saving again replaces the view.
        For Each old As DataRow In views.Rows.Cast(Of DataRow).Where(Function(r) CStr(r("Table")) = _displayName AndAlso CStr(r("Name")) = name).ToList
            views.Rows.Remove(old)
        Next
        Dim row As DataRow = views.NewRow
        row("Table") = _displayName
        row("Name") = name
        Dim cols As List(Of DataGridViewColumn) = Nothing
        ' Column items are read only from a grid that shows this view. Otherwise they stay DBNull,
        ' and applying the view skips them.
        If _grid IsNot Nothing AndAlso _grid.DataSource Is _View Then cols = _grid.Columns.Cast(Of DataGridViewColumn).OrderBy(Function(c) c.DisplayIndex).ToList
        If options(0) Then row("Sort") = _View.Sort & ""
        If options(1) Then row("Filter") = _View.Filter & ""
        If cols IsNot Nothing Then
            ' Items are joined with a bar: columns Name, Qty in display order give Name|Qty.
            ' Visibility lists only hidden columns, and widths are pairs like Name:80|Qty:60.
            If options(2) Then row("ColumnString") = String.Join("|", cols.Select(Function(c) c.DataPropertyName))
            If options(3) Then row("ColumnVisible") = String.Join("|", cols.Where(Function(c) Not c.Visible).Select(Function(c) c.DataPropertyName))
            If options(4) Then row("ColumnWidth") = String.Join("|", cols.Select(Function(c) c.DataPropertyName & ":" & c.Width))
            If options(8) Then row("RowHeight") = _grid.RowTemplate.Height.ToString
        End If
        ' Nothing becomes an empty string, so a selected item is never DBNull and is always
        ' applied.
        If options(5) Then row("PrintInfo") = _defaultTitle & ""
        If options(6) Then
            row("MergeCols") = If(_mergeCols Is Nothing, "", String.Join("|", _mergeCols))
            row("MergeSort") = _mergeSort & ""
            ' The merge mode is stored as its number, and ApplyView casts it back.
            row("MergeMode") = CInt(_mergeMode).ToString
        End If
        If options(7) Then row("Subtotal") = _isSubtotalMode.ToString
        views.Rows.Add(row)
    End Sub

    ''' <summary>
    ''' 本表视图行的筛选条件
    ''' </summary>
    Friend Function ViewFilter() As String
        Return "Table = '" & _displayName.Replace("'", "''") & "'"
    End Function

    ''' <summary>
    ''' 按视图恢复所保存的各项
    ''' </summary>
    Friend Sub ApplyView(ByVal row As DataRow)
        ' An empty saved value clears the filter or sort. DBNull means the item was not saved, and
        ' the current value stays.
        If Not row.IsNull("Filter") Then _View.Filter = If(CStr(row("Filter")) = "", Nothing, CStr(row("Filter")))
        If Not row.IsNull("Sort") Then _View.Sort = If(CStr(row("Sort")) = "", Nothing, CStr(row("Sort")))
        If Not row.IsNull("PrintInfo") Then _defaultTitle = CStr(row("PrintInfo"))
        If Not row.IsNull("MergeCols") Then
            ' MergeSort and MergeMode are read only with MergeCols, since SaveView writes all
            ' three together.
            _mergeCols = CStr(row("MergeCols")).Split({"|"c}, StringSplitOptions.RemoveEmptyEntries).ToList
            _mergeSort = CStr(row("MergeSort"))
            _mergeMode = CType(CInt(row("MergeMode")), MergeModeEnum)
        End If
        If Not row.IsNull("Subtotal") Then _isSubtotalMode = CBool(row("Subtotal"))
        ' The row is kept so the column layout is redone each time ApplySettingsToGrid rebuilds
        ' the grid.
        _appliedView = row
        ApplyViewToGrid()
        ShowSubtotals()
    End Sub

    ''' <summary>
    ''' 按最近应用的视图排列表格中的列：位置、显示与否、列宽和行高
    ''' </summary>
    Private Sub ApplyViewToGrid()
        ' Nothing happens when no view was applied, the kept row has since been removed from the
        ' views table, or the grid is not showing this view.
        If _appliedView Is Nothing OrElse _appliedView.RowState = DataRowState.Detached OrElse _grid Is Nothing OrElse _grid.DataSource IsNot _View Then Exit Sub
        Dim row As DataRow = _appliedView
        Dim columns As Dictionary(Of String, DataGridViewColumn) = _grid.Columns.Cast(Of DataGridViewColumn).ToDictionary(Function(c) c.DataPropertyName, StringComparer.OrdinalIgnoreCase)
        If Not row.IsNull("ColumnString") Then
            Dim i As Integer = 0
            For Each name As String In CStr(row("ColumnString")).Split("|"c)
                ' Indexes go in saved order to columns that still exist, so missing names leave no
                ' gap: A|X|B with X gone gives A 0 and B 1.
                If columns.ContainsKey(name) Then columns(name).DisplayIndex = i : i += 1
            Next
        End If
        If Not row.IsNull("ColumnVisible") Then
            Dim hidden() As String = CStr(row("ColumnVisible")).Split("|"c)
            For Each c As DataGridViewColumn In columns.Values
                ' Every column not listed is shown, so a column added after the view was saved
                ' appears.
                c.Visible = Not hidden.Contains(c.DataPropertyName, StringComparer.OrdinalIgnoreCase)
            Next
        End If
        If Not row.IsNull("ColumnWidth") Then
            For Each item As String In CStr(row("ColumnWidth")).Split("|"c)
                Dim pair() As String = item.Split(":"c)
                ' Entries without exactly one colon, or naming a missing column, are ignored.
                If pair.Length = 2 AndAlso columns.ContainsKey(pair(0)) Then columns(pair(0)).Width = CInt(pair(1))
            Next
        End If
        If Not row.IsNull("RowHeight") Then
            ' The template height covers rows added later; existing rows are set one by one.
            _grid.RowTemplate.Height = CInt(row("RowHeight"))
            For Each r As DataGridViewRow In _grid.Rows
                r.Height = _grid.RowTemplate.Height
            Next
        End If
    End Sub
End Class

Partial Public Class Table
    ''' <summary>
    ''' 只显示各列依次等于各值的行（值为空时为该列为空的行）；没有列时显示全部行
    ''' </summary>
    Friend Sub FilterByValues(ByVal cols As IList(Of String), ByVal values As IList(Of Object))
        Dim parts As New List(Of String)
        ' values must hold at least as many items as cols, matched by index.
        For i As Integer = 0 To cols.Count - 1
            Dim col As String = Syscmd.Filter.ColumnReference(cols(i))
            If values(i) Is Nothing OrElse values(i) Is DBNull.Value Then
                parts.Add(col & " IS NULL")
            Else
                ' Comparing the column as a string works for any column type. Columns A and B with
                ' values Nothing and O'K give: A IS NULL AND the converted B = 'O''K'.
                parts.Add("Convert(" & col & ", 'System.String') = '" & Convert.ToString(values(i)).Replace("'", "''") & "'")
            End If
        Next
        ' No columns clears the filter; otherwise every column must match.
        _View.Filter = If(parts.Count = 0, Nothing, String.Join(" AND ", parts))
    End Sub

    ''' <summary>
    ''' 由列表 "列1|列2" 得出列名；没有的列略去
    ''' </summary>
    Friend Function TreeColumns(ByVal list As String) As List(Of String)
        ' A||B|Z gives A and B when Z is not a column of the base table; Nothing gives an empty
        ' list.
        Return (list & "").Split({"|"c}, StringSplitOptions.RemoveEmptyEntries).Where(Function(c) BaseTable.Columns.Contains(c)).ToList
    End Function
End Class
