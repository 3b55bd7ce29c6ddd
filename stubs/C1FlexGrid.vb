' Stand-in for the outside library ComponentOne C1FlexGrid (namespace C1.Win.C1FlexGrid).
' It holds only the members the program calls, built on the Windows Forms DataGridView.

Namespace C1.Win.C1FlexGrid

    ''' <summary>
    ''' Horizontal alignment of cell text.
    ''' </summary>
    Public Enum TextAlignEnum
        Left
        Center
        Right
    End Enum

    ''' <summary>
    ''' Arguments of the grid's cell events: the row and column of the cell.
    ''' </summary>
    Public Class RowColEventArgs
        Inherits EventArgs

        Private ReadOnly _row, _col As Integer

        Friend Sub New(ByVal row As Integer, ByVal col As Integer)
            _row = row
            _col = col
        End Sub

        Public ReadOnly Property Row() As Integer
            Get
                Return _row
            End Get
        End Property

        Public ReadOnly Property Col() As Integer
            Get
                Return _col
            End Get
        End Property
    End Class

    ''' <summary>
    ''' A text column of the grid.
    ''' </summary>
    Public Class Column
        Inherits DataGridViewTextBoxColumn

        Public Sub New()
            CellTemplate = New TextCell()
        End Sub
    End Class

    ''' <summary>
    ''' A text cell whose emptied editor leaves a cell of another type without a value, where Mono fails to convert the empty text.
    ''' Mono parses what was typed without the grid's CellParsing: the grid raises it first, as Windows does.
    ''' </summary>
    Friend Class TextCell
        Inherits DataGridViewTextBoxCell

        Public Overrides Function ParseFormattedValue(ByVal formattedValue As Object, ByVal cellStyle As DataGridViewCellStyle, ByVal formattedValueTypeConverter As System.ComponentModel.TypeConverter, ByVal valueTypeConverter As System.ComponentModel.TypeConverter) As Object
            Dim e As New DataGridViewCellParsingEventArgs(RowIndex, ColumnIndex, formattedValue, ValueType, cellStyle)
            If TypeOf DataGridView Is C1FlexGrid Then CType(DataGridView, C1FlexGrid).RaiseCellParsing(e)
            If e.ParsingApplied Then Return e.Value
            If ValueType IsNot GetType(String) AndAlso Object.Equals(formattedValue, "") Then Return DBNull.Value
            Return MyBase.ParseFormattedValue(formattedValue, cellStyle, formattedValueTypeConverter, valueTypeConverter)
        End Function
    End Class

    ''' <summary>
    ''' Grid on DataGridView, raising its cell events from the DataGridView's own.
    ''' </summary>
    Public Class C1FlexGrid
        Inherits DataGridView

        Private Const ColumnsTag As String = "Columns:"
        Private _columnInfoHead As String = ""
        Private WithEvents _editor As Control
        ' Mono's new row: the current cell is leaving it; a row is being added to it; chosen rows are being deleted
        Private _leavingNewRow, _addingRow, _deletingRows As Boolean
        ' The edit of the row the current cell leaves is being ended, and the current cell lands where that row's move puts the cell aimed at
        Private _endingRowEdit As Boolean
        ' The cell a move aimed at, as Mono still selects it, and where that cell's row is after the row left was ended
        Private _aimedAt, _landedAt As Point
        ' A click on another row made the cell it lands on current before Mono takes the click: Mono does not take it as a click on the current cell
        Private _clickLanded As Boolean
        ' The column of the new row that Tab past the last cell goes to once the rows are read anew
        Private _nextColumn As Integer = -1
        ' The row under a press of the mouse button, before the focus that the press moves writes a value that moves rows
        Private _pressed As Object
        ' The row begun last in a grid's new row, its values then, and that grid
        Private Shared _begun As DataRowView, _begunValues As Object(), _begunIn As C1FlexGrid
        ' Mono's mark of its new row in edit, which only its cancel and end of an edit take back
        Private Shared ReadOnly NewRowEditing As Reflection.FieldInfo = GetType(DataGridView).GetField("new_row_editing", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)

        ''' <summary>Raised when a cell is about to be edited.</summary>
        Public Event BeforeEdit(ByVal sender As Object, ByVal e As RowColEventArgs)
        ''' <summary>Raised when the cell's editor is shown.</summary>
        Public Event StartEdit(ByVal sender As Object, ByVal e As RowColEventArgs)
        ''' <summary>Raised when the edit of a cell ends.</summary>
        Public Event AfterEdit(ByVal sender As Object, ByVal e As RowColEventArgs)
        ''' <summary>Raised when the current cell moves.</summary>
        Public Event AfterRowColChange(ByVal sender As Object, ByVal e As RowColEventArgs)
        ''' <summary>Raised on a mouse button release in the cell's editor.</summary>
        Public Event EditMouseUp(ByVal sender As Object, ByVal e As EventArgs)
        ''' <summary>Raised when the mouse has resized a row (e.Row).</summary>
        Public Event AfterResizeRow(ByVal sender As Object, ByVal e As RowColEventArgs)
        ' Mono's mark of a row being resized by the mouse, and that row
        Private Shared ReadOnly RowResizing As Reflection.FieldInfo = GetType(DataGridView).GetField("row_resize_active", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Private Shared ReadOnly ResizedRow As Reflection.FieldInfo = GetType(DataGridView).GetField("resize_band", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        ' Mono's first row in view, from which it counts the rows to scroll after a move
        Private Shared ReadOnly FirstRowIndex As Reflection.FieldInfo = GetType(DataGridView).GetField("first_row_index", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)

        ''' <summary>
        ''' Column layout as text: a head up to "Columns:", then the column captions split by tabs.
        ''' </summary>
        Public Property ColumnInfo() As String
            Get
                Dim captions As New List(Of String)
                For Each c As DataGridViewColumn In Columns
                    captions.Add(c.HeaderText)
                Next
                Return _columnInfoHead & String.Join(ControlChars.Tab, captions)
            End Get
            Set(ByVal value As String)
                Dim i As Integer = value.IndexOf(ColumnsTag) + ColumnsTag.Length
                If i < ColumnsTag.Length Then i = 0
                _columnInfoHead = value.Substring(0, i)
                Columns.Clear()
                For Each caption As String In value.Substring(i).Split(New Char() {ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
                    Columns.Add(New Column With {.Name = caption, .HeaderText = caption})
                Next
            End Set
        End Property

        Friend Sub RaiseCellParsing(ByVal e As DataGridViewCellParsingEventArgs)
            OnCellParsing(e)
        End Sub

        Protected Overrides Sub OnColumnAdded(ByVal e As DataGridViewColumnEventArgs)
            If e.Column.CellTemplate IsNot Nothing AndAlso e.Column.CellTemplate.GetType() Is GetType(DataGridViewTextBoxCell) Then e.Column.CellTemplate = New TextCell()
            MyBase.OnColumnAdded(e)
        End Sub

        Protected Overrides Sub OnCellBeginEdit(ByVal e As DataGridViewCellCancelEventArgs)
            MyBase.OnCellBeginEdit(e)
            RaiseEvent BeforeEdit(Me, New RowColEventArgs(e.RowIndex, e.ColumnIndex))
        End Sub

        Protected Overrides Sub OnEditingControlShowing(ByVal e As DataGridViewEditingControlShowingEventArgs)
            MyBase.OnEditingControlShowing(e)
            _editor = e.Control
            RaiseEvent StartEdit(Me, New RowColEventArgs(CurrentCellAddress.Y, CurrentCellAddress.X))
        End Sub

        Protected Overrides Sub OnCellEndEdit(ByVal e As DataGridViewCellEventArgs)
            CommitNewRow(e.RowIndex)
            MyBase.OnCellEndEdit(e)
            RaiseEvent AfterEdit(Me, New RowColEventArgs(e.RowIndex, e.ColumnIndex))
        End Sub

#Region "Mono's new row"

        ''' <summary>
        ''' Mono keeps the row begun in the new row pending and, going on to the next new row, cancels it and fails:
        ''' an edit ended in the new row adds its row to the list, unannounced, as Mono counts the row as there. A row that the list's
        ''' filter then hides, or its sort moves, leaves its place in the grid: its rows are read anew.
        ''' </summary>
        Private Sub CommitNewRow(ByVal rowIndex As Integer)
            Dim list As BindingSource = TryCast(DataSource, BindingSource)
            If rowIndex <> NewRowIndex OrElse list Is Nothing OrElse list.Position < 0 Then Exit Sub
            Dim drv As DataRowView = TryCast(list.Current, DataRowView)
            If drv Is Nothing OrElse Not drv.IsNew Then Exit Sub
            list.RaiseListChangedEvents = False
            Try
                BindingContext(DataSource, DataMember).EndCurrentEdit()
            Catch ex As DataException
                ' A rule of the table refuses the row (a value repeated in a unique column): the row is not added, and the grid says why
                list.RaiseListChangedEvents = True
                list.CancelEdit()
                OnDataError(False, New DataGridViewDataErrorEventArgs(ex, CurrentCellAddress.X, rowIndex, DataGridViewDataErrorContexts.Commit))
                Exit Sub
            Finally
                list.RaiseListChangedEvents = True
            End Try
            If list.IndexOf(drv) = rowIndex Then Exit Sub
            If list.Count > 0 Then list.ResetBindings(False) Else ReadAnew()
        End Sub

        ''' <summary>
        ''' With no row left in the list, Mono would lose the current cell that the end of its edit goes on with: the rows are read anew
        ''' once that has ended, and the current cell stays in the new row.
        ''' </summary>
        Private Sub ReadAnew()
            If Not IsHandleCreated Then Exit Sub
            BeginInvoke(New MethodInvoker(Sub()
                                              Dim cell As Point = CurrentCellAddress
                                              CType(DataSource, BindingSource).ResetBindings(False)
                                              If cell.Y >= 0 AndAlso NewRowIndex >= 0 Then CurrentCell = Rows(NewRowIndex).Cells(If(_nextColumn >= 0, _nextColumn, cell.X))
                                              _nextColumn = -1
                                          End Sub))
        End Sub

        ''' <summary>
        ''' Mono begins the row with the current cell in the new row, which it removes: the current cell first steps to
        ''' the row above. No row is begun while the current cell leaves the new row, while one is being begun or chosen rows are deleted,
        ''' nor when the new row does not stand right after the list's rows (the list changed, the grid not yet, as when another grid
        ''' bound to the list cancels the row it began).
        ''' </summary>
        Protected Overrides Sub OnUserAddedRow(ByVal e As DataGridViewRowEventArgs)
            If _leavingNewRow OrElse _addingRow OrElse _deletingRows OrElse (DataSource IsNot Nothing AndAlso NewRowIndex <> BindingContext(DataSource, DataMember).Count) Then Exit Sub
            Dim column As Integer = CurrentCellAddress.X
            _addingRow = True
            Try
                If NewRowIndex > 0 Then MyBase.SetCurrentCellAddressCore(CurrentCellAddress.X, NewRowIndex - 1, True, False, False) Else MyBase.SetCurrentCellAddressCore(-1, -1, True, False, False)
                MyBase.OnUserAddedRow(e)
            Finally
                _addingRow = False
            End Try
            ' With no row above, Mono comes back at the first cell: the cell aimed at is current
            If CurrentCellAddress.Y = NewRowIndex AndAlso CurrentCellAddress.X <> column AndAlso column >= 0 Then SetCurrentCellAddressCore(column, NewRowIndex, True, False, False)
            ' A grid with no list (a dialog's grid) begins no row of a list
            Dim list As BindingSource = TryCast(DataSource, BindingSource)
            If list Is Nothing Then Exit Sub
            _begun = TryCast(list.Current, DataRowView)
            _begunIn = Me
            If _begun IsNot Nothing Then _begunValues = _begun.Row.ItemArray
        End Sub

        ''' <summary>
        ''' A value pushed into a row of a sorted or filtered list would move the row while Mono goes on by the row indexes it had:
        ''' the row is edited, and its edit ends when the current cell leaves it.
        ''' </summary>
        Protected Overrides Sub OnCellValidated(ByVal e As DataGridViewCellEventArgs)
            MyBase.OnCellValidated(e)
            Dim list As BindingSource = TryCast(DataSource, BindingSource)
            If list Is Nothing OrElse e.RowIndex < 0 OrElse e.RowIndex = NewRowIndex OrElse e.RowIndex >= list.Count Then Exit Sub
            Dim drv As DataRowView = TryCast(list(e.RowIndex), DataRowView)
            If drv IsNot Nothing AndAlso Not drv.IsNew Then drv.BeginEdit()
        End Sub

        ''' <summary>
        ''' The list announces a value pushed into a row in edit, so other grids and windows on it show the value.
        ''' </summary>
        Protected Overrides Sub OnCellValueChanged(ByVal e As DataGridViewCellEventArgs)
            MyBase.OnCellValueChanged(e)
            Dim list As BindingSource = TryCast(DataSource, BindingSource)
            If list IsNot Nothing AndAlso e.RowIndex >= 0 AndAlso e.RowIndex < list.Count Then list.ResetItem(e.RowIndex)
        End Sub

        ''' <summary>
        ''' Mono shows the new row empty, also the row begun in it: that row shows its values.
        ''' </summary>
        Protected Overrides Sub OnCellFormatting(ByVal e As DataGridViewCellFormattingEventArgs)
            Dim list As BindingSource = TryCast(DataSource, BindingSource)
            If e.Value Is Nothing AndAlso e.RowIndex = NewRowIndex AndAlso list IsNot Nothing AndAlso list.Position = e.RowIndex AndAlso Columns(e.ColumnIndex).DataPropertyName <> "" Then
                Dim drv As DataRowView = TryCast(list.Current, DataRowView)
                If drv IsNot Nothing AndAlso drv.IsNew Then e.Value = drv(Columns(e.ColumnIndex).DataPropertyName)
            End If
            MyBase.OnCellFormatting(e)
        End Sub

        ''' <summary>
        ''' With no whole row in view, Mono's scroll after a move by keys or the list counts the rows from the one before the first in view
        ''' (failing when the first row is on top) and from where its scroll bar stands: the scroll starts from the row below the row moved to
        ''' (the row itself when it is the last), first and at the top of the bar, so that Mono's scroll up puts the row moved to on top.
        ''' </summary>
        Protected Overrides Function SetCurrentCellAddressCore(ByVal columnIndex As Integer, ByVal rowIndex As Integer, ByVal setAnchorCellAddress As Boolean, ByVal validateCurrentCell As Boolean, ByVal throughMouseClick As Boolean) As Boolean
            If Not MoveCurrentCellAddress(columnIndex, rowIndex, setAnchorCellAddress, validateCurrentCell, throughMouseClick) Then Return False
            Dim row As Integer = CurrentCellAddress.Y
            If validateCurrentCell OrElse row < 0 OrElse DisplayedRowCount(False) > 0 Then Return True
            FirstRowIndex.SetValue(Me, row + 1)
            VerticalScrollBar.Value = Math.Min(VerticalScrollBar.Maximum, Rows.Cast(Of DataGridViewRow).Take(Math.Min(row + 1, RowCount - 1)).Sum(Function(r) r.Height))
            Return True
        End Function

        ''' <summary>
        ''' Leaving the new row, Mono cancels the row begun in it and enters the new row again: no row is begun then.
        ''' A move to another cell of the new row with no row begun there goes through the row above. An edit of the new row ends before
        ''' the current cell leaves for another row: the row it commits may leave the list, and Mono would move by the old rows.
        ''' Leaving another row, its edit ends first, the list announcing the row's move, and the current cell goes to the row aimed at
        ''' where the list now holds it.
        ''' </summary>
        Private Function MoveCurrentCellAddress(ByVal columnIndex As Integer, ByVal rowIndex As Integer, ByVal setAnchorCellAddress As Boolean, ByVal validateCurrentCell As Boolean, ByVal throughMouseClick As Boolean) As Boolean
            Dim current As Point = CurrentCellAddress
            Dim list As BindingSource = TryCast(DataSource, BindingSource)
            If Not _endingRowEdit Then _aimedAt = New Point(-1, -1)
            ' Leaving for no cell (the grid is unbound or disposed), a value left in the new row that does not fit its column is taken
            ' back, so that the cell can be left, and no row is added with it: its row is cancelled (the only row below, as Mono's cancel
            ' would lose the current cell with it)
            Dim editor As IDataGridViewEditingControl = TryCast(EditingControl, IDataGridViewEditingControl)
            If rowIndex < 0 AndAlso editor IsNot Nothing AndAlso NewRowValueRefused() Then
                editor.EditingControlFormattedValue = CurrentCell.FormattedValue
                If current.Y > 0 Then MyBase.CancelEdit()
            End If
            If _clickLanded Then throughMouseClick = False
            ' Leaving the row begun in the new row with no other row for no cell (the grid is unbound or disposed, or the list removed
            ' the row): Mono would cancel the row and lose the current cell with it. The cell is left with Mono seeing no new row, its
            ' new row is no longer in edit, and the row is cancelled unless the list did; the rows are read anew, so that a grid still on the
            ' list (another grid's row ended) shows its new row again
            Dim onlyBegun As DataRowView = If(rowIndex < 0 AndAlso current.Y = 0 AndAlso NewRowIndex = 0 AndAlso RowCount = 1, TryCast(Rows.SharedRow(0).DataBoundItem, DataRowView), Nothing)
            If onlyBegun IsNot Nothing AndAlso onlyBegun.Row.RowState = DataRowState.Detached AndAlso list IsNot Nothing Then
                MoveSeeingNoNewRow(list, columnIndex, rowIndex, setAnchorCellAddress, validateCurrentCell, throughMouseClick)
                NewRowEditing.SetValue(Me, False)
                If list.Count > 0 AndAlso list.Current Is onlyBegun Then list.CancelEdit()
                list.ResetBindings(False)
                Return True
            End If
            ' Mono moves a current cell whose row the list removed to the next row; when that is the new row of a grid that lags the list
            ' (another grid on the list cancelled the row it began), the list's current row is current
            ' (selected there, as after a move whose row was found anew)
            If list IsNot Nothing AndAlso rowIndex >= 0 AndAlso rowIndex = NewRowIndex AndAlso NewRowIndex <> list.Count AndAlso list.Position >= 0 Then
                If Not _endingRowEdit Then _aimedAt = New Point(columnIndex, rowIndex) : _landedAt = New Point(columnIndex, list.Position)
                rowIndex = list.Position
            End If
            ' A row begun in another grid's new row and not typed into (an editor opened there holds nothing typed) is not added when this grid
            ' moves the list's position, also from that row; the rows below it here, and the new row, move up. That grid, with an editor
            ' open on the row, first leaves its cell, which ends the row there, so that its rows follow the list
            If list IsNot Nothing AndAlso list.Position >= 0 AndAlso (list.Position <> current.Y OrElse (rowIndex <> current.Y AndAlso current.Y <> NewRowIndex AndAlso (Not IsCurrentCellInEditMode OrElse (editor IsNot Nothing AndAlso Not editor.EditingControlValueChanged)))) AndAlso BegunUntouched(list) Then
                Dim cancelled As Integer = list.Position, shown As Integer = RowCount
                If IsCurrentCellInEditMode AndAlso current.Y <> NewRowIndex Then MyBase.CancelEdit()
                If _begunIn IsNot Me AndAlso _begunIn.IsCurrentCellInEditMode AndAlso _begunIn.CurrentCellAddress.Y = _begunIn.NewRowIndex Then _begunIn.CurrentCell = Nothing
                list.CancelEdit()
                If rowIndex > cancelled AndAlso RowCount < shown AndAlso Not _endingRowEdit Then
                    _aimedAt = New Point(columnIndex, rowIndex)
                    _landedAt = New Point(columnIndex, rowIndex - 1)
                    _endingRowEdit = True
                    Try
                        Return SetCurrentCellAddressCore(columnIndex, rowIndex - 1, setAnchorCellAddress, validateCurrentCell, throughMouseClick)
                    Finally
                        _endingRowEdit = False
                    End Try
                End If
            End If
            If Not _endingRowEdit AndAlso list IsNot Nothing AndAlso current.Y >= 0 AndAlso current.Y <> NewRowIndex AndAlso rowIndex <> current.Y AndAlso list.Position = current.Y Then
                If IsCurrentCellInEditMode AndAlso Not EndEdit() Then Return False
                Dim target As Object = If(rowIndex >= 0 AndAlso rowIndex < list.Count, list(rowIndex), Nothing)
                Dim toNewRow As Boolean = rowIndex >= 0 AndAlso rowIndex = NewRowIndex
                ' A row begun in another grid's new row is in the grids' rows already: the list does not announce it once more
                Dim begun As DataRowView = TryCast(list.Current, DataRowView)
                If begun IsNot Nothing AndAlso Not begun.IsNew Then begun = Nothing
                _endingRowEdit = True
                list.RaiseListChangedEvents = begun Is Nothing
                Try
                    BindingContext(DataSource, DataMember).EndCurrentEdit()
                Finally
                    list.RaiseListChangedEvents = True
                    _endingRowEdit = False
                End Try
                If begun IsNot Nothing AndAlso list.IndexOf(begun) <> current.Y Then list.ResetBindings(False)
                _aimedAt = New Point(columnIndex, rowIndex)
                If target IsNot Nothing Then rowIndex = list.IndexOf(target) Else If toNewRow Then rowIndex = NewRowIndex
                _landedAt = New Point(columnIndex, rowIndex)
                ' The moves Mono makes as the current cell lands there (beginning a row in the new row) keep the cell aimed at
                _endingRowEdit = True
                Try
                    Return SetCurrentCellAddressCore(columnIndex, rowIndex, setAnchorCellAddress, validateCurrentCell, throughMouseClick)
                Finally
                    _endingRowEdit = False
                End Try
            End If
            If _leavingNewRow OrElse current.Y < 0 OrElse current.Y <> NewRowIndex OrElse (current.Y = rowIndex AndAlso current.X = columnIndex) Then
                Return MyBase.SetCurrentCellAddressCore(columnIndex, rowIndex, setAnchorCellAddress, validateCurrentCell, throughMouseClick)
            End If
            ' A value that does not fit its column is refused as in other rows: Mono, failing to commit it, would end the row's edit
            If IsCurrentCellInEditMode AndAlso Not CommitEdit(DataGridViewDataErrorContexts.Commit) Then Return False
            If rowIndex = current.Y AndAlso list IsNot Nothing AndAlso list.Position = current.Y Then
                ' The row begun stays in the list, in view whatever the list's filter or sort, until it is left: Mono sees no new row while
                ' the current cell moves in it, and the next cell is edited when the cell left was
                Dim editing As Boolean = IsCurrentCellInEditMode
                If Not MoveSeeingNoNewRow(list, columnIndex, rowIndex, setAnchorCellAddress, validateCurrentCell, throughMouseClick) Then Return False
                Return Not editing OrElse BeginEdit(True)
            End If
            ' The row the edit commits may move under the list's sort: the current cell goes to the row aimed at where the list now holds it
            Dim aimedRow As Object = If(list IsNot Nothing AndAlso rowIndex >= 0 AndAlso rowIndex < current.Y AndAlso rowIndex < list.Count, list(rowIndex), Nothing)
            If rowIndex <> current.Y AndAlso IsCurrentCellInEditMode AndAlso Not EndEdit() Then Return False
            If aimedRow IsNot Nothing AndAlso list.IndexOf(aimedRow) >= 0 Then rowIndex = list.IndexOf(aimedRow)
            _leavingNewRow = True
            Try
                If rowIndex <> current.Y OrElse IsCurrentCellInEditMode Then Return MyBase.SetCurrentCellAddressCore(columnIndex, rowIndex, setAnchorCellAddress, validateCurrentCell, throughMouseClick)
                If current.Y > 0 Then MyBase.SetCurrentCellAddressCore(current.X, current.Y - 1, setAnchorCellAddress, False, False) Else MyBase.SetCurrentCellAddressCore(-1, -1, setAnchorCellAddress, False, False)
            Finally
                _leavingNewRow = False
            End Try
            Return MyBase.SetCurrentCellAddressCore(columnIndex, rowIndex, setAnchorCellAddress, validateCurrentCell, throughMouseClick)
        End Function

        ''' <summary>
        ''' A value typed in the new row that does not fit its column is refused, as on Return: the editor keeps it.
        ''' </summary>
        Private Function NewRowValueRefused() As Boolean
            Return IsCurrentCellInEditMode AndAlso CurrentCellAddress.Y = NewRowIndex AndAlso Not CommitEdit(DataGridViewDataErrorContexts.Commit)
        End Function

        ''' <summary>
        ''' The shown columns, in the order they are shown.
        ''' </summary>
        Private Function ShownColumns() As IEnumerable(Of DataGridViewColumn)
            Return Columns.Cast(Of DataGridViewColumn).Where(Function(c) c.Visible).OrderBy(Function(c) c.DisplayIndex)
        End Function

        ''' <summary>
        ''' The list's current row is the row begun last in a grid's new row, with nothing typed into it.
        ''' </summary>
        Private Shared Function BegunUntouched(ByVal list As BindingSource) As Boolean
            Return list.Current Is _begun AndAlso _begun.IsNew AndAlso _begun.Row.ItemArray.SequenceEqual(_begunValues)
        End Function

        ''' <summary>
        ''' Moves the current cell while Mono sees no new row, the list announcing nothing meanwhile: Mono neither cancels nor begins a
        ''' row in the new row.
        ''' </summary>
        Private Function MoveSeeingNoNewRow(ByVal list As BindingSource, ByVal columnIndex As Integer, ByVal rowIndex As Integer, ByVal setAnchorCellAddress As Boolean, ByVal validateCurrentCell As Boolean, ByVal throughMouseClick As Boolean) As Boolean
            list.RaiseListChangedEvents = False
            list.AllowNew = False
            Try
                Return MyBase.SetCurrentCellAddressCore(columnIndex, rowIndex, setAnchorCellAddress, validateCurrentCell, throughMouseClick)
            Finally
                list.AllowNew = True
                list.RaiseListChangedEvents = True
            End Try
        End Function

        ''' <summary>
        ''' After a move whose row was found anew, Mono selects the cell by the index the move aimed at: the cell where the row now is.
        ''' </summary>
        Protected Overrides Sub SetSelectedCellCore(ByVal columnIndex As Integer, ByVal rowIndex As Integer, ByVal selected As Boolean)
            If selected AndAlso _aimedAt = New Point(columnIndex, rowIndex) Then
                _aimedAt = New Point(-1, -1)
                If _landedAt.Y < 0 Then Exit Sub
                rowIndex = _landedAt.Y
            End If
            MyBase.SetSelectedCellCore(columnIndex, rowIndex, selected)
        End Sub

        ''' <summary>
        ''' Reading the rows anew, Mono deselects its new row, which they no longer hold, by its index.
        ''' </summary>
        Protected Overrides Sub SetSelectedRowCore(ByVal rowIndex As Integer, ByVal selected As Boolean)
            If selected OrElse (rowIndex >= 0 AndAlso rowIndex < RowCount) Then MyBase.SetSelectedRowCore(rowIndex, selected)
        End Sub

        ''' <summary>
        ''' A click on a cell of another row: Mono goes on by the row index it hit before the row left was ended and moved or left the list.
        ''' The current cell moves there first, and the click is taken where that cell now is. A click in the row being typed in the
        ''' new row moves in it as Tab does: Mono sees no new row meanwhile, and the row stays in view, unended, until it is left. A value
        ''' typed there that does not fit its column is refused first by a click anywhere but its own cell, as on Return: its editor
        ''' keeps the keys, which the click gave to the grid. A plain click on another row's header makes that row's first shown cell
        ''' current, as a click on the cell would (Mono only selects the row), and the row is selected where it lands.
        ''' </summary>
        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            Dim hit As HitTestInfo = HitTest(e.X, e.Y)
            Dim current As Point = CurrentCellAddress
            Dim list As BindingSource = TryCast(DataSource, BindingSource)
            ' The row pressed moved under the list's sort as the press moved the focus: the press is taken where that row now is
            Dim moved As Integer = If(_pressed Is Nothing OrElse list Is Nothing, -1, list.IndexOf(_pressed))
            If hit.Type = DataGridViewHitTestType.Cell AndAlso moved >= 0 AndAlso moved <> hit.RowIndex AndAlso GetCellDisplayRectangle(hit.ColumnIndex, moved, False).Height > 0 Then
                e = New MouseEventArgs(e.Button, e.Clicks, e.X, e.Y - GetCellDisplayRectangle(hit.ColumnIndex, hit.RowIndex, False).Y + GetCellDisplayRectangle(hit.ColumnIndex, moved, False).Y, e.Delta)
                hit = HitTest(e.X, e.Y)
            End If
            Dim header As Boolean = hit.Type = DataGridViewHitTestType.RowHeader AndAlso hit.RowIndex >= 0 AndAlso ModifierKeys = Keys.None
            _clickLanded = (hit.Type = DataGridViewHitTestType.Cell OrElse header) AndAlso list IsNot Nothing AndAlso current.Y >= 0 AndAlso hit.RowIndex <> current.Y
            Dim editingNewRow As Boolean = list IsNot Nothing AndAlso current.Y >= 0 AndAlso current.Y = NewRowIndex AndAlso list.Position = current.Y AndAlso IsCurrentCellInEditMode
            Dim inNewRow As Boolean = editingNewRow AndAlso hit.Type = DataGridViewHitTestType.Cell AndAlso hit.RowIndex = current.Y
            If editingNewRow AndAlso Not (inNewRow AndAlso hit.ColumnIndex = current.X) AndAlso NewRowValueRefused() Then
                EditingControl.Focus()
                Exit Sub
            End If
            If inNewRow Then
                list.RaiseListChangedEvents = False
                list.AllowNew = False
            End If
            Try
                If _clickLanded Then
                    Dim aimed As Rectangle = GetCellDisplayRectangle(hit.ColumnIndex, hit.RowIndex, False)
                    SetCurrentCellAddressCore(If(header, ShownColumns().First().Index, hit.ColumnIndex), hit.RowIndex, False, True, False)
                    _aimedAt = New Point(-1, -1)
                    If CurrentCellAddress.Y < 0 Then Exit Sub
                    Dim landed As Rectangle = GetCellDisplayRectangle(If(header, -1, CurrentCellAddress.X), CurrentCellAddress.Y, False)
                    e = New MouseEventArgs(e.Button, e.Clicks, e.X - aimed.X + landed.X, e.Y - aimed.Y + landed.Y, e.Delta)
                End If
                MyBase.OnMouseDown(e)
            Finally
                _clickLanded = False
                If inNewRow Then
                    list.AllowNew = True
                    list.RaiseListChangedEvents = True
                End If
            End Try
        End Sub

        ''' <summary>
        ''' Ends the edit of the current cell. A value typed in the new row that does not fit its column is refused, as on Return: Mono
        ''' would end the row's edit without it and add the row. A row begun there with nothing typed is not added.
        ''' </summary>
        Public Shadows Function EndEdit() As Boolean
            If NewRowValueRefused() Then Return False
            If BegunRowLeftUntouched(True) Then Return True
            Return MyBase.EndEdit()
        End Function

        ''' <summary>
        ''' An editor open in a row begun in the new row and not typed into: the row is not kept. Its edit is cancelled, and the row
        ''' begun anew, as when the cell was entered, the grid keeping the keys (focus) as its editor had them; Mono's cancel loses the
        ''' current cell with the grid's only row, which stays being typed, as on Esc. Returns whether the editor was in such a row.
        ''' </summary>
        Private Function BegunRowLeftUntouched(ByVal focus As Boolean) As Boolean
            Dim list As BindingSource = TryCast(DataSource, BindingSource)
            If Not (IsCurrentCellInEditMode AndAlso CurrentCellAddress.Y = NewRowIndex AndAlso list IsNot Nothing AndAlso list.Position = CurrentCellAddress.Y AndAlso BegunUntouched(list)) Then Return False
            If CurrentCellAddress.Y > 0 Then
                MyBase.CancelEdit()
                OnUserAddedRow(New DataGridViewRowEventArgs(Rows(NewRowIndex)))
                If focus Then Me.Focus()
            End If
            Return True
        End Function

        ''' <summary>
        ''' The focus leaving the grid (a click on a ribbon tab) ends an edit of the new row only once its value fits its column, as on
        ''' Return: Mono would end the row's edit without it and add the row. A value that does not fit stays in its editor, which gets
        ''' the keys back. A row begun there with nothing typed is not kept, as by EndEdit.
        ''' </summary>
        Protected Overrides Sub OnLeave(ByVal e As EventArgs)
            If NewRowValueRefused() Then
                BeginInvoke(New MethodInvoker(Sub() If EditingControl IsNot Nothing Then EditingControl.Focus()))
                Exit Sub
            End If
            If BegunRowLeftUntouched(False) AndAlso IsCurrentCellInEditMode Then Exit Sub
            MyBase.OnLeave(e)
        End Sub

        ''' <summary>
        ''' A press of the mouse button first moves the focus, and a value written as a box is left may move the rows under the list's
        ''' sort before Mono takes the press: the row pressed is kept for it.
        ''' </summary>
        Protected Overrides Sub WndProc(ByRef m As Message)
            If m.Msg <> &H201 Then
                MyBase.WndProc(m)
                Exit Sub
            End If
            Dim hit As HitTestInfo = HitTest(CShort(m.LParam.ToInt32() And &HFFFF), CShort(m.LParam.ToInt32() >> 16))
            _pressed = If(hit.Type = DataGridViewHitTestType.Cell AndAlso hit.RowIndex <> NewRowIndex, Rows.SharedRow(hit.RowIndex).DataBoundItem, Nothing)
            Try
                MyBase.WndProc(m)
            Finally
                _pressed = Nothing
            End Try
        End Sub

        ''' <summary>
        ''' A click on a column's header sorts only once a value typed in the new row fits its column, as on Return.
        ''' </summary>
        Protected Overrides Sub OnColumnHeaderMouseClick(ByVal e As DataGridViewCellMouseEventArgs)
            If NewRowValueRefused() Then Exit Sub
            MyBase.OnColumnHeaderMouseClick(e)
        End Sub

        ''' <summary>
        ''' Tab in an edit of the new row: Mono would go on from the next new row; instead the next cell of its row is current, after its
        ''' last cell the row ends and the first cell of the next new row is current. Return ends the row and the same cell of the next
        ''' new row is current, also where the row's move under the list's sort makes Mono go on by the old row index. A value that does
        ''' not fit its column is refused first, as in other rows; Esc takes back what was typed into the cell and the row stays being
        ''' typed (with nothing typed into the cell, Mono cancels the row, unless it is the grid's only row).
        ''' </summary>
        Protected Overrides Function ProcessDialogKey(ByVal keyData As Keys) As Boolean
            If ((keyData And Keys.KeyCode) <> Keys.Tab AndAlso keyData <> Keys.Enter AndAlso keyData <> Keys.Escape) OrElse Not IsCurrentCellInEditMode OrElse CurrentCellAddress.Y <> NewRowIndex Then Return MyBase.ProcessDialogKey(keyData)
            Dim cell As Point = CurrentCellAddress
            If keyData = Keys.Escape Then
                Dim list As BindingSource = TryCast(DataSource, BindingSource)
                Dim editor As IDataGridViewEditingControl = TryCast(EditingControl, IDataGridViewEditingControl)
                If list Is Nothing OrElse list.Position <> cell.Y OrElse editor Is Nothing OrElse (Not editor.EditingControlValueChanged AndAlso cell.Y > 0) Then Return MyBase.ProcessDialogKey(keyData)
                editor.EditingControlFormattedValue = CurrentCell.FormattedValue
                editor.EditingControlValueChanged = False
                Return True
            End If
            If NewRowValueRefused() Then Return True
            If keyData = Keys.Enter Then
                If EndEdit() Then CurrentCell = Rows(NewRowIndex).Cells(cell.X)
                Return True
            End If
            Dim back As Boolean = (keyData And Keys.Shift) = Keys.Shift
            Dim order As Integer = Columns(cell.X).DisplayIndex
            Dim shown As IEnumerable(Of DataGridViewColumn) = ShownColumns()
            Dim nextColumn As DataGridViewColumn = If(back, shown.LastOrDefault(Function(c) c.DisplayIndex < order), shown.FirstOrDefault(Function(c) c.DisplayIndex > order))
            If nextColumn IsNot Nothing Then
                CurrentCell = Rows(cell.Y).Cells(nextColumn.Index)
            ElseIf EndEdit() AndAlso Not back Then
                ' A row that left the list with no row in it: the current cell goes there once the rows are read anew
                If TypeOf DataSource Is BindingSource AndAlso CType(DataSource, BindingSource).Count = 0 Then _nextColumn = shown.First().Index Else CurrentCell = Rows(NewRowIndex).Cells(shown.First().Index)
            End If
            Return True
        End Function

        ''' <summary>
        ''' Delete with rows chosen: Mono deletes them one by one from its selection, which a move of the current cell clears, and a row
        ''' begun in the new row is kept by the move. That row is cancelled first, the chosen rows are deleted one at a time with no row
        ''' begun meanwhile, and a current cell left in the new row begins its row after.
        ''' </summary>
        Protected Overrides Function ProcessDataGridViewKey(ByVal e As KeyEventArgs) As Boolean
            If e.KeyCode <> Keys.Delete OrElse Not AllowUserToDeleteRows OrElse SelectedRows.Count = 0 Then Return MyBase.ProcessDataGridViewKey(e)
            Dim chosen As List(Of DataGridViewRow) = SelectedRows.Cast(Of DataGridViewRow).OrderByDescending(Function(r) r.Index).ToList()
            If CurrentCellAddress.Y = NewRowIndex Then SetCurrentCellAddressCore(-1, -1, True, False, False)
            _deletingRows = True
            Try
                For Each row As DataGridViewRow In chosen
                    If row.Index < 0 Then Continue For
                    ClearSelection()
                    row.Selected = True
                    MyBase.ProcessDataGridViewKey(e)
                Next
            Finally
                _deletingRows = False
            End Try
            If CurrentCell IsNot Nothing AndAlso CurrentCell.RowIndex = NewRowIndex Then OnUserAddedRow(New DataGridViewRowEventArgs(Rows(NewRowIndex)))
            Return True
        End Function

        ''' <summary>
        ''' Mono clears the rows first and then leaves the current cell, which ends a row begun in the new row while they are cleared: the
        ''' current cell is left before.
        ''' </summary>
        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing AndAlso Not IsDisposed Then CurrentCell = Nothing
            MyBase.Dispose(disposing)
        End Sub

#End Region

        Protected Overrides Sub OnCurrentCellChanged(ByVal e As EventArgs)
            MyBase.OnCurrentCellChanged(e)
            RaiseEvent AfterRowColChange(Me, New RowColEventArgs(CurrentCellAddress.Y, CurrentCellAddress.X))
        End Sub

        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            Dim resizing As Boolean = RowResizing IsNot Nothing AndAlso CBool(RowResizing.GetValue(Me))
            MyBase.OnMouseUp(e)
            If resizing Then RaiseEvent AfterResizeRow(Me, New RowColEventArgs(CInt(ResizedRow.GetValue(Me)), -1))
        End Sub

        Private Sub EditorMouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles _editor.MouseUp
            RaiseEvent EditMouseUp(Me, EventArgs.Empty)
        End Sub
    End Class

End Namespace
