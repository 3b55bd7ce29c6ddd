Option Compare Text

''' <summary>
''' 表格：绘制、编辑、选择、保存行、调整列宽行高、拖动列、滚动及鼠标键盘事件时执行项目的事件代码
''' </summary>
Partial Public Class C1FlexDataGrid

    '上次选择变化时的当前行，行变化时执行PositionChanged
    Private _eventPosition As Integer = -1

    ''' <summary>
    ''' 表格第rowIndex行，不是数据行时为Nothing
    ''' </summary>
    Private Function EventRow(ByVal rowIndex As Integer) As Row
        ' Indexes outside the grid's rows, or a missing table, give Nothing.
        If Table Is Nothing OrElse rowIndex < 0 OrElse rowIndex >= Rows.Count Then Return Nothing
        Dim drv As DataRowView = TryCast(Rows(rowIndex).DataBoundItem, DataRowView)
        If drv Is Nothing Then Return Nothing
        ' A new Row wrapper is built on every call; none is cached.
        Return New Row(Table, drv.Row)
    End Function

    ''' <summary>
    ''' 表格第colIndex列，不是数据列时为Nothing
    ''' </summary>
    Private Function EventCol(ByVal colIndex As Integer) As Col
        If Table Is Nothing OrElse Table.BaseTable Is Nothing OrElse colIndex < 0 OrElse colIndex >= Columns.Count Then Return Nothing
        Dim name As String = Columns(colIndex).DataPropertyName
        ' A column bound to a name that is not in the base table gives Nothing.
        If Not Table.BaseTable.Columns.Contains(name) Then Return Nothing
        Return New Col(Table, Table.BaseTable.Columns(name))
    End Function

    ''' <summary>
    ''' 以单元格执行项目的代码m，再执行本表表属性中事件eventName的代码（都是有的话），返回事件参数；不是数据行时不执行，返回Nothing
    ''' </summary>
    Private Function RunCell(ByVal m As Reflection.MethodInfo, ByVal eventName As String, ByVal rowIndex As Integer, ByVal colIndex As Integer, Optional ByVal style As DataGridViewCellStyle = Nothing) As RowColEventArgs
        Dim r As Row = EventRow(rowIndex)
        If r Is Nothing OrElse Table.BaseTable Is Nothing Then Return Nothing
        Dim tm As Reflection.MethodInfo = EventCode.TableMethod(Table.BaseTable.TableName, eventName)
        ' When neither the project nor the table has code for the event, nothing runs and no
        ' arguments are created.
        If m Is Nothing AndAlso tm Is Nothing Then Return Nothing
        Dim e As New RowColEventArgs(Table, r, EventCol(colIndex), style)
        ' Project code runs first and table code second, on the same arguments. Table code
        ' therefore sees any Cancel or style change made by the project code.
        EventCode.Run(m, e)
        EventCode.Run(tm, e)
        Return e
    End Function

    ''' <summary>
    ''' This is read on every call, so a change of current project takes effect at once.
    ''' </summary>
    Private Shared Function ProjectMethods() As ProjectProperty
        Return FriendProperties.CurrentProjectProperty
    End Function

    ''' <summary>
    ''' The shared settings are read on every call and may be Nothing, so every caller checks the
    ''' result.
    ''' </summary>
    Private Shared Function Settings() As ProjectSettings
        Return SharedState._projectSettings
    End Function

    Private Sub EventCode_CellFormatting(ByVal sender As Object, ByVal e As DataGridViewCellFormattingEventArgs) Handles Me.CellFormatting
        ' The cell style is passed in so event code can change the look of this cell for the
        ' current formatting pass.
        If ProjectMethods() IsNot Nothing Then RunCell(ProjectMethods.DrawCellMethod, "DrawCell", e.RowIndex, e.ColumnIndex, e.CellStyle)
    End Sub

    Private Sub EventCode_RowPrePaint(ByVal sender As Object, ByVal e As DataGridViewRowPrePaintEventArgs) Handles Me.RowPrePaint
        ' Column -1 gives a Nothing column, making this a row-level event.
        If ProjectMethods() IsNot Nothing Then RunCell(ProjectMethods.BeforeDrawRowMethod, "BeforeDrawRow", e.RowIndex, -1)
    End Sub

    Private Sub EventCode_CellBeginEdit(ByVal sender As Object, ByVal e As DataGridViewCellCancelEventArgs) Handles Me.CellBeginEdit
        If ProjectMethods() Is Nothing Then Exit Sub
        Dim args As RowColEventArgs = RunCell(ProjectMethods.PrepareEditMethod, "PrepareEdit", e.RowIndex, e.ColumnIndex)
        ' Event code can only add a cancel here; a cancel already set elsewhere is never cleared.
        If args IsNot Nothing AndAlso args.Cancel Then e.Cancel = True
    End Sub

    Private Sub EventCode_StartEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles Me.StartEdit
        If Settings() IsNot Nothing Then RunCell(Settings._startEditHandler, "StartEdit", e.Row, e.Col)
    End Sub

    Private Sub EventCode_CellValidating(ByVal sender As Object, ByVal e As DataGridViewCellValidatingEventArgs) Handles Me.CellValidating
        ' CellValidating also fires when leaving a cell without editing, so code runs only while
        ' the cell is in edit mode.
        If Settings() Is Nothing OrElse Not IsCurrentCellInEditMode Then Exit Sub
        Dim args As RowColEventArgs = RunCell(Settings._validateEditHandler, "ValidateEdit", e.RowIndex, e.ColumnIndex)
        If args IsNot Nothing AndAlso args.Cancel Then e.Cancel = True
    End Sub

    Private Sub EventCode_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles Me.AfterEdit
        If Settings() IsNot Nothing Then RunCell(Settings._afterEditHandler, "AfterEdit", e.Row, e.Col)
    End Sub

    Private Sub EventCode_CellClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles Me.CellClick
        ' Click and DoubleClick code runs even when Settings is Nothing; the method is looked up
        ' by name each time.
        RunCell(EventCode.Method("Click"), "Click", e.RowIndex, e.ColumnIndex)
    End Sub

    Private Sub EventCode_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles Me.CellDoubleClick
        RunCell(EventCode.Method("DoubleClick"), "DoubleClick", e.RowIndex, e.ColumnIndex)
    End Sub

    Private Sub EventCode_CellMouseEnter(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles Me.CellMouseEnter
        If Settings() IsNot Nothing Then RunCell(Settings.MouseEnterCellMethod, "MouseEnterCell", e.RowIndex, e.ColumnIndex)
    End Sub

    Private Sub EventCode_CellMouseLeave(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles Me.CellMouseLeave
        If Settings() IsNot Nothing Then RunCell(Settings.MouseLeaveCellMethod, "MouseLeaveCell", e.RowIndex, e.ColumnIndex)
    End Sub

    ''' <summary>
    ''' KeyDown、KeyUp：代码取消时按键不再传给表格
    ''' </summary>
    Private Sub RunKey(ByVal m As Reflection.MethodInfo, ByVal eventName As String, ByVal e As System.Windows.Forms.KeyEventArgs)
        If Table Is Nothing OrElse Table.BaseTable Is Nothing Then Exit Sub
        Dim tm As Reflection.MethodInfo = EventCode.TableMethod(Table.BaseTable.TableName, eventName)
        ' Unlike RunCell, this needs no data row, so key events run even on header or empty
        ' positions.
        If m Is Nothing AndAlso tm Is Nothing Then Exit Sub
        Dim args As New KeyEventArgs(e, Table)
        EventCode.Run(m, args)
        EventCode.Run(tm, args)
        ' Only True values are copied back; a Handled already set on the key is never cleared.
        If args.Handled Then e.Handled = True
        If args.SuppressKeyPress Then e.SuppressKeyPress = True
    End Sub

    Private Sub EventCode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If Settings() IsNot Nothing Then RunKey(Settings._keyDownHandler, "KeyDown", e)
    End Sub

    Private Sub EventCode_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        If Settings() IsNot Nothing Then RunKey(Settings._keyUpHandler, "KeyUp", e)
    End Sub

    Private Sub EventCode_Scroll(ByVal sender As Object, ByVal e As ScrollEventArgs) Handles Me.Scroll
        If Settings() Is Nothing OrElse Table Is Nothing OrElse Table.BaseTable Is Nothing Then Exit Sub
        Dim args As New TableEventArgs(Table)
        EventCode.Run(Settings._scrollHandler, args)
        ' The project handler and the table event named AfterScroll share one set of arguments.
        EventCode.Run(EventCode.TableMethod(Table.BaseTable.TableName, "AfterScroll"), args)
    End Sub

    ''' <summary>
    ''' 当前单元格变化后执行AfterSelChange，当前行变化时再执行PositionChanged
    ''' </summary>
    Private Sub EventCode_AfterRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles Me.AfterRowColChange
        ' Negative rows, such as header positions, raise nothing.
        If Table Is Nothing OrElse e.Row < 0 Then Exit Sub
        EventCode.RaiseTable("AfterSelChange", Table, New RowColPositionEventArgs(Table, e.Row))
        ' For example, moving from row 3, column 1 to row 3, column 2 raises only AfterSelChange.
        If e.Row <> _eventPosition Then
            _eventPosition = e.Row
            EventCode.RaiseTable("PositionChanged", Table, New RowColPositionEventArgs(Table, e.Row))
        End If
    End Sub

    '当前行的单元格是否改过，离开该行时执行BeforeSaveDataRow
    Private _rowChanged As Boolean

    Private Sub EventCode_CellValueChanged(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles Me.CellValueChanged
        ' Only changes to the current row set the flag, so value changes in other rows do not
        ' trigger BeforeSaveDataRow.
        If e.RowIndex >= 0 AndAlso e.RowIndex = CurrentCellAddress.Y Then _rowChanged = True
    End Sub

    ''' <summary>
    ''' BeforeSaveDataRow：离开改过的行时（行的修改保存之前）执行，代码取消时回到该行
    ''' </summary>
    Private Sub EventCode_RowLeave(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles Me.RowLeave
        If Not _rowChanged OrElse ProjectMethods() Is Nothing Then Exit Sub
        ' The flag is cleared before the code runs; a cancel sets it again in the deferred call
        ' below.
        _rowChanged = False
        Dim args As RowColEventArgs = RunCell(ProjectMethods.BeforeSaveRowMethod, "BeforeSaveDataRow", e.RowIndex, -1)
        If args Is Nothing OrElse Not args.Cancel OrElse Not IsHandleCreated Then Exit Sub
        ' Column -1 is clamped to 0 so a cell can always be chosen.
        Dim cell As DataGridViewCell = Rows(e.RowIndex).Cells(Math.Max(0, e.ColumnIndex))
        ' Setting CurrentCell inside RowLeave would be a reentrant change of the current cell,
        ' which the grid rejects, so the change is deferred. Setting _rowChanged again makes the
        ' next attempt to leave the row run the check again.
        BeginInvoke(New MethodInvoker(Sub()
                                          CurrentCell = cell
                                          _rowChanged = True
                                      End Sub))
    End Sub

    '上次选择变化后的选定区域
    Private _eventRange As CellRange

    ''' <summary>
    ''' 选定的单元格变化后执行AfterSelRangeChange，参数中有原来和现在的选定区域
    ''' </summary>
    Private Sub EventCode_SelectionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.SelectionChanged
        ' With no selection, nothing is raised and the previous range is kept.
        If Table Is Nothing OrElse SelectedCells.Count = 0 Then Exit Sub
        Dim cells As List(Of DataGridViewCell) = SelectedCells.Cast(Of DataGridViewCell).ToList
        ' The range is the bounding box of all selected cells, so a selection of (2,1) and (4,3)
        ' gives rows 2–4 and columns 1–3.
        Dim range As New CellRange(Table, cells.Min(Function(c) c.RowIndex), cells.Min(Function(c) c.ColumnIndex), cells.Max(Function(c) c.RowIndex), cells.Max(Function(c) c.ColumnIndex))
        ' On the first change the previous range is Nothing.
        EventCode.RaiseTable("AfterSelRangeChange", Table, New CellRangeChangeEventArgs(Table, _eventRange, range))
        _eventRange = range
    End Sub

    Private Sub EventCode_ColumnWidthChanged(ByVal sender As Object, ByVal e As DataGridViewColumnEventArgs) Handles Me.ColumnWidthChanged
        EventCode.RaiseTable("AfterResizeColumn", Table, New RowColPositionEventArgs(Table, e.Column.Index))
    End Sub

    Private Sub EventCode_RowHeightChanged(ByVal sender As Object, ByVal e As DataGridViewRowEventArgs) Handles Me.RowHeightChanged
        EventCode.RaiseTable("AfterResizeRow", Table, New RowColPositionEventArgs(Table, e.Row.Index))
    End Sub

    Private Sub EventCode_ColumnDisplayIndexChanged(ByVal sender As Object, ByVal e As DataGridViewColumnEventArgs) Handles Me.ColumnDisplayIndexChanged
        ' The position passed is the column's new display position, not its index in the Columns
        ' collection.
        EventCode.RaiseTable("AfterDragColumn", Table, New RowColPositionEventArgs(Table, e.Column.DisplayIndex))
    End Sub

    ''' <summary>
    ''' 编辑框出现时执行SetupEditor，并让编辑框的按键和内容变化执行KeyDownEdit、KeyUpEdit、KeyPressEdit和ChangeEdit
    ''' </summary>
    Private Sub EventCode_EditingControlShowing(ByVal sender As Object, ByVal e As DataGridViewEditingControlShowingEventArgs) Handles Me.EditingControlShowing
        RemoveHandler e.Control.KeyDown, AddressOf EventCode_EditKeyDown
        ' Removing each handler before adding it keeps a reused editing control from running the
        ' same code twice.
        AddHandler e.Control.KeyDown, AddressOf EventCode_EditKeyDown
        RemoveHandler e.Control.KeyUp, AddressOf EventCode_EditKeyUp
        AddHandler e.Control.KeyUp, AddressOf EventCode_EditKeyUp
        RemoveHandler e.Control.KeyPress, AddressOf EventCode_EditKeyPress
        AddHandler e.Control.KeyPress, AddressOf EventCode_EditKeyPress
        RemoveHandler e.Control.TextChanged, AddressOf EventCode_EditTextChanged
        AddHandler e.Control.TextChanged, AddressOf EventCode_EditTextChanged
        ' X is the column and Y is the row of the current cell.
        RunCell(EventCode.Method("SetupEditor"), "SetupEditor", CurrentCellAddress.Y, CurrentCellAddress.X)
    End Sub

    ''' <summary>
    ''' 以当前单元格执行编辑框的按键事件代码；代码设置Handled或SuppressKeyPress时按键不再传给编辑框
    ''' </summary>
    Private Sub RunEditKey(ByVal m As Reflection.MethodInfo, ByVal eventName As String, ByVal e As System.Windows.Forms.KeyEventArgs)
        Dim r As Row = EventRow(CurrentCellAddress.Y)
        ' Key code runs only when the current row is a data row.
        If r Is Nothing Then Exit Sub
        Dim tm As Reflection.MethodInfo = EventCode.TableMethod(Table.BaseTable.TableName, eventName)
        If m Is Nothing AndAlso tm Is Nothing Then Exit Sub
        ' The key is wrapped together with the current row and column, so code can see which cell
        ' is being edited.
        Dim args As New KeyEditEventArgs(New KeyEventArgs(e, Table), Table, r, EventCol(CurrentCellAddress.X))
        EventCode.Run(m, args)
        EventCode.Run(tm, args)
        If args.Handled Then e.Handled = True
        If args.SuppressKeyPress Then e.SuppressKeyPress = True
    End Sub

    Private Sub EventCode_EditKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If Settings() IsNot Nothing Then RunEditKey(Settings._keyDownEditHandler, "KeyDownEdit", e)
    End Sub

    Private Sub EventCode_EditKeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        RunEditKey(EventCode.Method("KeyUpEdit"), "KeyUpEdit", e)
    End Sub

    ''' <summary>
    ''' KeyPressEdit：参数的KeyData为输入字符的字符码
    ''' </summary>
    Private Sub EventCode_EditKeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        If Settings() Is Nothing Then Exit Sub
        ' The typed character's code is carried as KeyData; for example, "A" gives 65.
        Dim key As New System.Windows.Forms.KeyEventArgs(CType(AscW(e.KeyChar), Keys))
        RunEditKey(Settings._pressEditHandler, "KeyPressEdit", key)
        ' SuppressKeyPress also sets Handled, so either one stops the character from reaching the
        ' editing box.
        If key.Handled Then e.Handled = True
    End Sub

    Private Sub EventCode_EditTextChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' Handlers stay attached to reused editors, so the sender check skips text changes from a
        ' control that is no longer editing.
        If Settings() IsNot Nothing AndAlso EditingControl Is sender Then RunCell(Settings._changeEditHandler, "ChangeEdit", CurrentCellAddress.Y, CurrentCellAddress.X)
    End Sub

End Class
