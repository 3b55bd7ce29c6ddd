Option Compare Text

Partial Public Class C1FlexDataGrid

    ''' <summary>
    ''' 按列的设置帮助输入: 编辑框按中文输入设置输入法; 有自定义项目（以 | 分隔）的列, 输入时在单元格下列出这些项目, 启用输入助手时并按这些项目补全输入;
    ''' 有目录树表和目录树列的列, 下拉目录树（frmDropTree，按目录树宽度和高度）, 选定的节点写入接收列;
    ''' 有数据表的列, 下拉该表各行（frmJoinColumnSelecter）, 选定行的取值列填入单元格;
    ''' 使用内置输入器的日期列下拉日历（frmMonthCalendar）, 数值列下拉数值输入器（BuiltInNumericEditor）,
    ''' 备注列在 frmEditMemo 中编辑多行文字
    ''' </summary>
    Private Sub Editors_StartEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles Me.StartEdit
        ' Only TextBox editors on data columns get these aids; other editing controls are left
        ' alone.
        Dim box As TextBox = TryCast(EditingControl, TextBox)
        Dim column As DataCol = EditedColumn(e.Col)
        If box Is Nothing OrElse column Is Nothing Then Exit Sub
        Dim settings As ColumnProperties = column.Settings
        Dim cell As Rectangle = GetCellDisplayRectangle(e.Col, e.Row, False)
        ' This is the screen point at the cell's bottom-left corner, where each drop-down dialog
        ' opens.
        Dim under As Point = PointToScreen(New Point(cell.Left, cell.Bottom))
        ' The grid reuses its editing TextBox, so any autocomplete left from a previous column is
        ' switched off first.
        box.AutoCompleteMode = AutoCompleteMode.None
        ' The ImeMode setting indexes this array: 0 gives Off, 1 gives On and 2 gives NoControl.
        ' Any other value throws IndexOutOfRangeException.
        box.ImeMode = {ImeMode.Off, ImeMode.On, ImeMode.NoControl}(settings.ImeMode)
        ' The branches are tried in order, so only one aid applies: custom items, then tree, then
        ' joined table, then the built-in editor.
        If Not String.IsNullOrEmpty(settings.ComboList) Then
            If settings.AutoComplete Then
                ' A new collection each time keeps items from a previous column out of the
                ' suggestions.
                box.AutoCompleteCustomSource = New AutoCompleteStringCollection
                box.AutoCompleteCustomSource.AddRange(settings.ComboList.Split("|"c))
                box.AutoCompleteSource = AutoCompleteSource.CustomSource
                box.AutoCompleteMode = AutoCompleteMode.SuggestAppend
            End If
            ' The list is created once, lazily, as a child of the grid, and is reused for later
            ' edits.
            If _itemList Is Nothing Then
                _itemList = New ListBox With {.TabStop = False, .Visible = False}
                Controls.Add(_itemList)
            End If
            _itemList.Items.Clear()
            _itemList.Items.AddRange(settings.ComboList.Split("|"c))
            ' The list shows at most 8 rows. For example, an item height of 15 with 12 items gives
            ' 15*8+4 = 124.
            Dim height As Integer = _itemList.ItemHeight * Math.Min(_itemList.Items.Count, 8) + 4
            ' The list opens below the cell unless it would pass the bottom of the client area, in
            ' which case it opens above. Its width is at least 80.
            _itemList.Bounds = New Rectangle(cell.Left, If(cell.Bottom + height > ClientSize.Height, cell.Top - height, cell.Bottom), Math.Max(cell.Width, 80), height)
            _itemList.Show()
            _itemList.BringToFront()
            ' Storing the box in the WithEvents field connects ItemBox_Disposed to it.
            _itemBox = box
        ElseIf GlobalProperties.DataTables(settings.TreeDataTable & "") IsNot Nothing AndAlso Not String.IsNullOrEmpty(settings.TreeBuildCols) Then
            Using tree As New frmDropTree
                ' A TreeWidth or TreeHeight of 0 or less keeps the form's own size for that side.
                tree.ClientSize = New Size(If(settings.TreeWidth > 0, settings.TreeWidth, tree.ClientSize.Width), If(settings.TreeHeight > 0, settings.TreeHeight, tree.ClientSize.Height))
                tree.TreeSourceTable = GlobalProperties.DataTables(settings.TreeDataTable)
                tree.TreeBuildCols = settings.TreeBuildCols
                tree.TreeSourceCols = settings.TreeSourceCols
                tree.TreeFilter = settings.TreeFilter
                tree.PathSeparator = settings.TreePathSeparator
                tree.SeparateContent = settings.TreeSeparateContent
                tree.ContentSeparator = settings.TreeContentSeparator
                ' With no receive columns set, the tree writes into the edited column only.
                tree.ReceiveColumns = If(String.IsNullOrEmpty(settings.TreeReceiveCols), column.Name, settings.TreeReceiveCols).Split("|"c)
                ' The tree writes into a Row that wraps the grid's current data row.
                tree.Row = New Row(Table, CType(Rows(e.Row).DataBoundItem, DataRowView).Row)
                tree.Location = under
                tree.ShowDialog(FindForm())
                ' Only the edited column's value is copied into the editing box, and only when the
                ' tree reports Ready. Closing without a choice keeps the text.
                If tree.Ready Then box.Text = Convert.ToString(tree.Row(column.Name))
            End Using
        ElseIf GlobalProperties.DataTables(settings.DataSource & "") IsNot Nothing AndAlso (settings.DisplayMember & settings.ValueMember) <> "" Then
            Using join As New frmJoinColumnSelecter
                join.Column = settings
                join.Location = under
                join.ShowDialog(FindForm())
                If join.Ready Then box.Text = Convert.ToString(join.Value)
            End Using
        ElseIf settings.UsetBuildInEditor Then
            Select Case Table.Columns(column.Name).DataType
                Case ColumnDataType.ShortDate
                    Using calendar As New frmMonthCalendar
                        calendar.Location = under
                        Dim d As Date
                        ' If the current text parses as a date, the calendar opens on that date.
                        If Date.TryParse(box.Text, d) Then calendar.MonthCalendar1.SetDate(d)
                        If calendar.ShowDialog(FindForm()) = DialogResult.OK Then box.Text = calendar.MonthCalendar1.SelectionStart.ToShortDateString()
                    End Using
                Case ColumnDataType.Integer, ColumnDataType.Numeric, ColumnDataType.Currency
                    Using dropDown As New C1.Win.C1Input.DropDownForm
                        Dim editor As New BuiltInNumericEditor With {.Dock = DockStyle.Fill, .Text = box.Text}
                        ' The drop-down is at least 100 pixels wide and exactly as tall as the
                        ' editor.
                        dropDown.ClientSize = New Size(Math.Max(cell.Width, 100), editor.Height)
                        dropDown.Location = under
                        dropDown.Controls.Add(editor)
                        AddHandler editor.KeyDown, Sub(s As Object, k As System.Windows.Forms.KeyEventArgs)
                                                       ' Setting DialogResult closes the modal form with
                                                       ' OK. Close on a modal form ends it with Cancel.
                                                       If k.KeyCode = Keys.Enter Then dropDown.DialogResult = DialogResult.OK
                                                       If k.KeyCode = Keys.Escape Then dropDown.Close()
                                                   End Sub
                        For Each b As Button In editor.Controls.OfType(Of Button)()
                            ' Clicking a button returns focus to the editor, so its KeyDown
                            ' handler keeps receiving Enter and Escape.
                            AddHandler b.Click, Sub() editor.Focus()
                        Next
                        If dropDown.ShowDialog(FindForm()) = DialogResult.OK Then box.Text = Convert.ToString(editor.Value)
                    End Using
                Case ColumnDataType.String
                    ' String columns open the memo editor only when their underlying type is Text;
                    ' other string columns get no editor.
                    If frmAddDataColumn.GetDataType(column.BaseColumn) <> ColumnDataTypeEnum.Text Then Exit Select
                    Using memo As New frmEditMemo
                        ' Giving the buttons dialog results makes them close the dialog with OK or
                        ' Cancel.
                        memo.Button1.DialogResult = DialogResult.OK
                        memo.Button2.DialogResult = DialogResult.Cancel
                        memo.TextBox1.Text = box.Text
                        If memo.ShowDialog(FindForm()) = DialogResult.OK Then box.Text = memo.TextBox1.Text
                    End Using
            End Select
        End If
    End Sub

    '自定义项目的下拉列表，编辑有自定义项目的列时显示在单元格下；其单元格的编辑框
    Private WithEvents _itemList As ListBox
    ''' <summary>
    ''' Each combo-list edit replaces this reference with the new editing box.
    ''' </summary>
    Private WithEvents _itemBox As TextBox

    ''' <summary>
    ''' 单击下拉列表中的项目：填入单元格的编辑框，列表收起
    ''' </summary>
    Private Sub ItemList_Click(ByVal sender As Object, ByVal e As EventArgs) Handles _itemList.Click
        ' Clicks on empty space, or after editing has ended, do nothing.
        If _itemList.SelectedItem Is Nothing OrElse EditingControl Is Nothing Then Exit Sub
        EditingControl.Text = CStr(_itemList.SelectedItem)
        _itemList.Hide()
        ' Focus goes back to the editing control so the user can keep editing the cell.
        EditingControl.Focus()
    End Sub

    ''' <summary>
    ''' 编辑结束或取消（表格移去编辑框），下拉列表收起
    ''' </summary>
    Private Sub ItemBox_Disposed(ByVal sender As Object, ByVal e As EventArgs) Handles _itemBox.Disposed
        _itemList.Hide()
        ' Setting the WithEvents field to Nothing unhooks the handler from the disposed box.
        _itemBox = Nothing
    End Sub

    ''' <summary>
    ''' 图片列和文件列不在单元格中编辑，而在 frmPictureViewer 中管理当前行的附件
    ''' </summary>
    Private Sub Editors_CellBeginEdit(ByVal sender As Object, ByVal e As DataGridViewCellCancelEventArgs) Handles Me.CellBeginEdit
        Dim column As DataCol = EditedColumn(e.ColumnIndex)
        ' If the edit is already cancelled, or the column has no attachment kind, normal in-cell
        ' editing proceeds.
        If e.Cancel OrElse column Is Nothing OrElse column.AttachKind = ExtendColumnTypeEnum.None Then Exit Sub
        ' Editing is always cancelled for attachment columns; the modal viewer takes its place.
        e.Cancel = True
        Using viewer As New frmPictureViewer(Table, column.Name)
            viewer.ShowDialog(FindForm())
        End Using
        '新行键入过值或加了附件时写入表, 否则离开该行时 Mono 丢弃它；没有键入的新行照旧不留
        Dim cm As BindingManagerBase = If(DataSource Is Nothing, Nothing, BindingContext(DataSource, DataMember))
        Dim drv As DataRowView = If(cm Is Nothing OrElse cm.Position < 0, Nothing, TryCast(cm.Current, DataRowView))
        If drv Is Nothing OrElse Not drv.IsNew Then Exit Sub
        ' A non-empty DataMember means the view is the child side of a relation. Its child columns
        ' are filled from the parent, so they do not count as user input.
        Dim rel As DataRelation = If(Table.View.DataMember = "", Nothing, FriendProperties.DbDataset.Relations(Table.View.DataMember))
        ' Object.Equals matches DBNull against a DBNull default. For example, a new row with only
        ' the parent key and an autoincrement id set is not committed.
        If drv.Row.Table.Columns.Cast(Of DataColumn).Any(Function(c) Not c.AutoIncrement AndAlso Not (rel IsNot Nothing AndAlso rel.ChildColumns.Contains(c)) AndAlso Not Object.Equals(drv.Row(c), c.DefaultValue)) Then cm.EndCurrentEdit()
    End Sub

    ''' <summary>
    ''' 设了逻辑格式的逻辑列显示真、假对应的文字
    ''' </summary>
    Private Sub Editors_CellFormatting(ByVal sender As Object, ByVal e As DataGridViewCellFormattingEventArgs) Handles Me.CellFormatting
        Dim column As DataCol = EditedColumn(e.ColumnIndex)
        If column Is Nothing OrElse Not TypeOf e.Value Is Boolean OrElse column.BooleanTexts Is Nothing Then Exit Sub
        ' Index 0 holds the text for True and index 1 the text for False.
        e.Value = column.BooleanTexts(If(CBool(e.Value), 0, 1))
        e.FormattingApplied = True
    End Sub

    ''' <summary>
    ''' 输入的值：逻辑格式的文字取为真、假；不允许直接输入的列，不在自定义项目中的值不被接受，单元格留在编辑中
    ''' </summary>
    Private Sub Editors_CellParsing(ByVal sender As Object, ByVal e As DataGridViewCellParsingEventArgs) Handles Me.CellParsing
        Dim column As DataCol = EditedColumn(e.ColumnIndex)
        If column Is Nothing OrElse Not column.HasSettings Then Exit Sub
        Dim text As String = Convert.ToString(e.Value)
        Dim items As String = column.Settings.ComboList
        ' The thrown FormatException makes the grid raise DataError and keep the cell in edit.
        ' Empty text is always accepted. Contains compares case-sensitively, unlike = under Option
        ' Compare Text.
        If Not column.Settings.AllowEditValue AndAlso Not String.IsNullOrEmpty(items) AndAlso text <> "" AndAlso Not items.Split("|"c).Contains(text) Then Throw New FormatException()
        ' Text that is neither Boolean text falls through to normal parsing.
        If column.BooleanTexts Is Nothing OrElse Not column.BooleanTexts.Contains(text) Then Exit Sub
        ' The first text gives True and the second gives False; this = comparison ignores case.
        e.Value = (text = column.BooleanTexts(0))
        e.ParsingApplied = True
    End Sub

    ''' <summary>
    ''' 表格第 col 列所显示的数据列；不是数据列时为Nothing
    ''' </summary>
    Private Function EditedColumn(ByVal col As Integer) As DataCol
        ' A negative index (the header) or a table without a base table gives Nothing.
        If Table Is Nothing OrElse Table.BaseTable Is Nothing OrElse col < 0 Then Return Nothing
        Return Table.DataColOf(Columns(col).DataPropertyName)
    End Function
End Class
