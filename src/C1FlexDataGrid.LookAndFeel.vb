Partial Public Class C1FlexDataGrid

    ''' <summary>
    ''' 按外观设置设定表格的颜色和网格线；没有设置的颜色（Color.Empty）用表格的默认颜色
    ''' </summary>
    Private Sub ApplyLookAndFeel()
        If _LF Is Nothing Then Exit Sub
        ' The colors are assigned even when they are empty, so a color from an earlier
        ' look-and-feel is cleared and not left behind.
        DefaultCellStyle.BackColor = _LF.BackColor
        DefaultCellStyle.ForeColor = _LF.ForeColor
        DefaultCellStyle.SelectionBackColor = _LF.HighlightBackColor
        DefaultCellStyle.SelectionForeColor = _LF.HighlightForeColor
        AlternatingRowsDefaultCellStyle.BackColor = _LF.AlterRowBackColor
        AlternatingRowsDefaultCellStyle.ForeColor = _LF.AlterRowForeColor
        ' Header visual styles stay on only while both header colors are unset. With visual styles
        ' on, WinForms ignores the header style colors, so setting either color turns them off.
        EnableHeadersVisualStyles = _LF.FixedBackColor.IsEmpty AndAlso _LF.FixedForeColor.IsEmpty
        ColumnHeadersDefaultCellStyle.BackColor = _LF.FixedBackColor
        ColumnHeadersDefaultCellStyle.ForeColor = _LF.FixedForeColor
        RowHeadersDefaultCellStyle.BackColor = _LF.FixedBackColor
        RowHeadersDefaultCellStyle.ForeColor = _LF.FixedForeColor
        ' Unlike the cell colors above, GridColor and BackgroundColor change only when a color is
        ' set, so an empty value keeps the grid's current color.
        If Not _LF.GridColor.IsEmpty Then GridColor = _LF.GridColor
        If Not _LF.EmptyBackColor.IsEmpty Then BackgroundColor = _LF.EmptyBackColor
        '网格线类型 Flat、Raised、Inset 依次为单线、凸起、凹陷
        CellBorderStyle = CellBorderOf(_LF.GridLineDirection, Math.Max(0, Math.Min(2, CInt(_LF.GridStyle))))
        ' ApplyUserStyle runs after the look-and-feel colors, so its font and nonzero colors
        ' override them. Invalidate then repaints every cell with the new styles.
        ApplyUserStyle()
        Invalidate()
    End Sub

    ''' <summary>
    ''' 网格线方向 direction 和类型 kind（0 单线、1 凸起、2 凹陷）的单元格边框
    ''' </summary>
    Friend Shared Function CellBorderOf(ByVal direction As GridLineDirectionEnum, ByVal kind As Integer) As DataGridViewCellBorderStyle
        ' kind indexes a three-element array, so it must be 0, 1 or 2; ApplyLookAndFeel clamps
        ' GridStyle into that range first. Example: Horizontal with kind 1 gives RaisedHorizontal,
        ' and any direction other than None, Horizontal or Vertical gets full cell borders.
        Select Case direction
            Case GridLineDirectionEnum.None : Return DataGridViewCellBorderStyle.None
            Case GridLineDirectionEnum.Horizontal : Return {DataGridViewCellBorderStyle.SingleHorizontal, DataGridViewCellBorderStyle.RaisedHorizontal, DataGridViewCellBorderStyle.SunkenHorizontal}(kind)
            Case GridLineDirectionEnum.Vertical : Return {DataGridViewCellBorderStyle.SingleVertical, DataGridViewCellBorderStyle.RaisedVertical, DataGridViewCellBorderStyle.SunkenVertical}(kind)
            Case Else : Return {DataGridViewCellBorderStyle.Single, DataGridViewCellBorderStyle.Raised, DataGridViewCellBorderStyle.Sunken}(kind)
        End Select
    End Function

    '锁定的表、列和行在标题处的标记
    Private Const LockMark As String = "锁"

    '选定单元格所在的行和列，每次绘制表格时求出
    Private _chosenRows As New HashSet(Of Integer), _chosenCols As New HashSet(Of Integer)

    ''' <summary>
    ''' 表格第 rowIndex 行的数据行，新行和不是数据行时为 Nothing
    ''' </summary>
    Private Function LookRow(ByVal rowIndex As Integer) As DataRow
        ' Header rows (index -1), indexes past the end, the new-row placeholder and rows not bound
        ' to a DataRowView all give Nothing. Callers treat that as having no data row.
        If rowIndex < 0 OrElse rowIndex >= Rows.Count OrElse rowIndex = NewRowIndex Then Return Nothing
        Dim drv As DataRowView = TryCast(Rows(rowIndex).DataBoundItem, DataRowView)
        Return If(drv Is Nothing, Nothing, drv.Row)
    End Function

    ''' <summary>
    ''' 数据行 row 所属的本表的数据表；小计表的行等不是本表的行时为 Nothing
    ''' </summary>
    Private Function SavedTable(ByVal row As DataRow) As DataTable
        ' The result is the table's DataTable wrapper, which holds the saved values that
        ' IsChangedSinceSaved and RowStateSinceSaved read.
        If row Is Nothing OrElse Table Is Nothing OrElse row.Table IsNot Table.BaseTable Then Return Nothing
        Return Table.DataTable
    End Function

    ''' <summary>
    ''' An empty color leaves the style's current value alone. Later layers in the formatting
    ''' handler therefore override earlier ones only where they actually set a color.
    ''' </summary>
    Private Shared Sub SetColors(ByVal style As DataGridViewCellStyle, ByVal back As Color, ByVal fore As Color)
        If Not back.IsEmpty Then style.BackColor = back
        If Not fore.IsEmpty Then style.ForeColor = fore
    End Sub

    ''' <summary>
    ''' 单元格按外观着色：小计模式的合计行和各层小计行，其上依次是当前行、已修改单元格和焦点单元格（当前单元格）的颜色
    ''' </summary>
    Private Sub LookAndFeel_CellFormatting(ByVal sender As Object, ByVal e As DataGridViewCellFormattingEventArgs) Handles Me.CellFormatting
        ' Header cells have index -1 and are left to LookAndFeel_CellPainting.
        If _LF Is Nothing OrElse e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Exit Sub
        Dim row As DataRow = LookRow(e.RowIndex)
        Dim level As Object = Nothing
        ' SubtotalGroup.Levels maps a displayed row to its subtotal level, stored as an Object and
        ' converted with CInt below.
        If row IsNot Nothing AndAlso SubtotalGroup.Levels.TryGetValue(row, level) Then
            ' Index 0 of both color arrays holds the grand-total colors, so the level is shifted
            ' up by one. Example: level -1 gives i = 0 (grand total), level 2 gives i = 3
            ' (Subtotal2), and levels above 5 share the Subtotal5 colors.
            Dim i As Integer = Math.Min(CInt(level), 5) + 1
            SetColors(e.CellStyle, {_LF.GrandTotalBackColor, _LF.Subtotal0BackColor, _LF.Subtotal1BackColor, _LF.Subtotal2BackColor, _LF.Subtotal3BackColor, _LF.Subtotal4BackColor, _LF.Subtotal5BackColor}(i),
                      {_LF.GrandTotalForeColor, _LF.Subtotal0ForeColor, _LF.Subtotal1ForeColor, _LF.Subtotal2ForeColor, _LF.Subtotal3ForeColor, _LF.Subtotal4ForeColor, _LF.Subtotal5ForeColor}(i))
        End If
        ' The SetColors calls that follow set the precedence. Current-row colors go first, then
        ' modified-cell colors, then focus colors, each overriding the previous one only where its
        ' color is set.
        Dim current As Point = CurrentCellAddress
        If e.RowIndex = current.Y Then SetColors(e.CellStyle, _LF.CurrentRowBackColor, _LF.CurrentRowForeColor)
        Dim dt As DataTable = SavedTable(row)
        ' dt is Nothing for rows outside the base table, so subtotal rows never show as modified.
        ' The cell is matched to its data by the grid column's DataPropertyName.
        If dt IsNot Nothing AndAlso dt.IsChangedSinceSaved(row, Columns(e.ColumnIndex).DataPropertyName) Then SetColors(e.CellStyle, _LF.ModifiedCellBackColor, _LF.ModifiedCellForeColor)
        If e.RowIndex = current.Y AndAlso e.ColumnIndex = current.X Then
            SetColors(e.CellStyle, _LF.FocusBackColor, _LF.FocusForeColor)
            ' Copying the colors into the selection colors keeps the focus colors visible while
            ' the current cell is also selected. Otherwise the grid would paint it with the
            ' selection colors.
            e.CellStyle.SelectionBackColor = e.CellStyle.BackColor
            e.CellStyle.SelectionForeColor = e.CellStyle.ForeColor
        End If
    End Sub

    ''' <summary>
    ''' 当前单元格、选定的单元格或值改变时重绘：当前行、焦点单元格、已修改单元格和标题的颜色随之改变
    ''' </summary>
    Private Sub LookAndFeel_Changed(ByVal sender As Object, ByVal e As EventArgs) Handles Me.CurrentCellChanged, Me.SelectionChanged, Me.CellValueChanged
        ' The whole grid is repainted because a change of current cell or selection moves the
        ' current-row, focus and selected-header colors across many cells at once.
        If _LF IsNot Nothing Then Invalidate()
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        If _LF Is Nothing Then
            MyBase.OnPaint(e)
            Exit Sub
        End If
        ' The rows and columns of the selected cells are collected once per paint. CellPainting
        ' then checks each header with a hash lookup instead of scanning SelectedCells for every
        ' header cell.
        Dim chosen As List(Of DataGridViewCell) = SelectedCells.Cast(Of DataGridViewCell).ToList
        _chosenRows = New HashSet(Of Integer)(chosen.Select(Function(c) c.RowIndex))
        _chosenCols = New HashSet(Of Integer)(chosen.Select(Function(c) c.ColumnIndex))
        MyBase.OnPaint(e)
    End Sub

    ''' <summary>
    ''' 标题按外观绘制：选定单元格所在行、列的标题用选定标题区的颜色；数据行的行标题显示行号（颜色按行的状态和是否锁定），
    ''' 不显示行号时锁定行显示锁定标记；锁定列的列标题、锁定表的左上角显示锁定标记，排序所依的列的标题显示排序方向
    ''' </summary>
    Private Sub LookAndFeel_CellPainting(ByVal sender As Object, ByVal e As DataGridViewCellPaintingEventArgs) Handles Me.CellPainting
        ' Only header cells are handled here: row headers (column -1), column headers (row -1) and
        ' the top-left corner (both -1).
        If _LF Is Nothing OrElse Table Is Nothing OrElse (e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0) Then Exit Sub
        If _chosenRows.Contains(e.RowIndex) OrElse _chosenCols.Contains(e.ColumnIndex) Then
            SetColors(e.CellStyle, _LF.SelectedHeaderBackColor, _LF.SelectedHeaderForeColor)
            e.CellStyle.SelectionBackColor = e.CellStyle.BackColor
            e.CellStyle.SelectionForeColor = e.CellStyle.ForeColor
        End If
        ' mark is the text drawn over the header, color is its text color, parts are the parts the
        ' grid paints itself, and align places the text.
        Dim mark As String = ""
        Dim color As Color = e.CellStyle.ForeColor
        Dim parts As DataGridViewPaintParts = DataGridViewPaintParts.All
        Dim align As TextFormatFlags = TextFormatFlags.Right
        If e.RowIndex >= 0 Then
            Dim row As DataRow = LookRow(e.RowIndex)
            Dim locked As Boolean = row IsNot Nothing AndAlso Global.Evvivia.Table.IsRowLocked(row)
            If row IsNot Nothing AndAlso _LF.ShowLineNumber Then
                ' The line number is the 1-based position in the grid, not in the data table.
                ' Example: grid row index 0 shows "1".
                mark = CStr(e.RowIndex + 1)
                Dim dt As DataTable = SavedTable(row)
                ' Rows with no saved-values table are treated as Unchanged, so they use the
                ' unchanged or locked header colors.
                Select Case If(dt Is Nothing, DataRowState.Unchanged, dt.RowStateSinceSaved(row))
                    Case DataRowState.Added : color = If(locked, _LF.LockedAddedRowHeaderForeColor, _LF.AddedRowHeaderForeColor)
                    Case DataRowState.Modified : color = If(locked, _LF.LockedModifiedRowHeaderForeColor, _LF.ModifiedRowHeaderForeColor)
                    Case Else : color = If(locked, _LF.LockedRowHeaderForeColor, _LF.UnchangedRowHeaderForeColor)
                End Select
            ElseIf locked AndAlso _LF.ShowLockRowIcon Then
                mark = LockMark
            End If
            ' When a mark will be drawn, the grid paints only the background and border of the row
            ' header, so its own header content does not show under the text.
            If mark <> "" Then parts = DataGridViewPaintParts.Background Or DataGridViewPaintParts.Border
            align = TextFormatFlags.HorizontalCenter
        ElseIf e.ColumnIndex >= 0 Then
            'Mono 单击列标题排序时画的排序标记不画：排序标记由外观决定
            If Columns(e.ColumnIndex).HeaderCell.SortGlyphDirection <> SortOrder.None Then Columns(e.ColumnIndex).HeaderCell.SortGlyphDirection = SortOrder.None
            Dim dc As DataCol = Table.DataColOf(Columns(e.ColumnIndex).DataPropertyName)
            If _LF.ShowLockColumnIcon AndAlso dc IsNot Nothing AndAlso dc.IsLocked Then mark = LockMark
            Dim list As ComponentModel.IBindingList = TryCast(DataSource, ComponentModel.IBindingList)
            ' The sort arrow comes from the bound IBindingList's sort state and is matched to the
            ' column by property name. It is appended after any lock mark, so a locked column
            ' sorted descending shows the lock mark followed by ▼.
            If _LF.ShowSortIcon AndAlso list IsNot Nothing AndAlso list.SupportsSorting AndAlso list.IsSorted AndAlso list.SortProperty IsNot Nothing AndAlso list.SortProperty.Name = Columns(e.ColumnIndex).DataPropertyName Then
                mark &= If(list.SortDirection = ComponentModel.ListSortDirection.Descending, "▼", "▲")
            End If
        Else
            Dim dt As DataTable = Table.DataTable
            ' The top-left corner carries the table-level lock mark when the table's DataTable
            ' reports IsReadOnly.
            If _LF.ShowLockTableIcon AndAlso dt IsNot Nothing AndAlso dt.IsReadOnly Then mark = LockMark
            align = TextFormatFlags.HorizontalCenter
        End If
        ' With no mark, full painting and no selected-header colors, there is nothing to change.
        ' Handled stays False and the grid paints the header normally.
        If mark = "" AndAlso parts = DataGridViewPaintParts.All AndAlso Not (_chosenRows.Contains(e.RowIndex) OrElse _chosenCols.Contains(e.ColumnIndex)) Then Exit Sub
        ' Column headers are painted by PaintHeader, which receives the mark. Row headers and the
        ' corner paint only the chosen parts.
        If e.RowIndex = -1 AndAlso e.ColumnIndex >= 0 Then PaintHeader(e, mark) Else e.Paint(e.ClipBounds, parts)
        ' An unset header text color falls back to the style's fore color, which may already be
        ' the selected-header color set above.
        If color.IsEmpty Then color = e.CellStyle.ForeColor
        If mark <> "" Then TextRenderer.DrawText(e.Graphics, mark, If(e.CellStyle.Font, Font), e.CellBounds, color, align Or TextFormatFlags.VerticalCenter)
        ' Handled = True stops the grid's default painting from drawing over the custom header.
        e.Handled = True
    End Sub

    ''' <summary>
    ''' 外观指定了自定义样式（UserStyle）时，单元格使用该样式的字体和颜色（颜色为 0 的不设）
    ''' </summary>
    Private Sub ApplyUserStyle()
        ' The font is reset first, so a previous user style's font does not remain when the new
        ' style name is empty or not found.
        DefaultCellStyle.Font = Font
        If String.IsNullOrEmpty(_LF.UserStyle) OrElse Not FriendProperties.DbDataset.Tables.Contains(ProjectFunction.SystemTablePrefix & "UserStyles") Then Exit Sub
        For Each row As DataRow In frmUserStyleEditor.Styles.Rows
            ' Deleted rows are skipped because their fields cannot be read. Every row with the
            ' matching name is applied, so if several match, the last one wins.
            If row.RowState = DataRowState.Deleted OrElse CStr(row("Name")) <> _LF.UserStyle Then Continue For
            ' FontStyle.Regular is 0, so unset flags add nothing to the Or. Example: bold plus
            ' strikeout gives Bold Or Strikeout.
            Dim style As FontStyle = If(CBool(row("FontBold")), FontStyle.Bold, FontStyle.Regular) Or If(CBool(row("FontUnderLine")), FontStyle.Underline, FontStyle.Regular) Or If(CBool(row("FontStrikeout")), FontStyle.Strikeout, FontStyle.Regular)
            DefaultCellStyle.Font = New Font(Font, style)
            ' Both the default and the alternating-row styles get the user colors. Without this,
            ' alternating rows would keep the look-and-feel colors.
            For Each cs As DataGridViewCellStyle In {DefaultCellStyle, AlternatingRowsDefaultCellStyle}
                ' Colors are stored as ARGB integers, and 0 means the color is not set, so such a
                ' color is skipped.
                If CInt(row("ForeColor")) <> 0 Then cs.ForeColor = Color.FromArgb(CInt(row("ForeColor")))
                If CInt(row("BackColor")) <> 0 Then cs.BackColor = Color.FromArgb(CInt(row("BackColor")))
            Next
        Next
    End Sub

End Class
