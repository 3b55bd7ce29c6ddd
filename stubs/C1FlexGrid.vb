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
        ' The row committed last from the new row
        Private _committed As Object
        ' The list does not announce the value being pushed into a row
        Private _hushed As Boolean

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
            Unhush()
            CommitNewRow(e.RowIndex)
            MyBase.OnCellEndEdit(e)
            RaiseEvent AfterEdit(Me, New RowColEventArgs(e.RowIndex, e.ColumnIndex))
        End Sub

#Region "Mono's new row"

        ''' <summary>
        ''' Mono keeps the row begun in the new row pending and, going on to the next new row, cancels it and fails:
        ''' an edit ended in the new row adds its row to the list, unannounced, as Mono counts the row as there. A row that the list's
        ''' filter then hides leaves the grid: its rows are read anew.
        ''' </summary>
        Private Sub CommitNewRow(ByVal rowIndex As Integer)
            Dim list As BindingSource = TryCast(DataSource, BindingSource)
            If rowIndex <> NewRowIndex OrElse list Is Nothing OrElse list.Position < 0 Then Exit Sub
            Dim drv As DataRowView = TryCast(list.Current, DataRowView)
            If drv Is Nothing OrElse Not drv.IsNew Then Exit Sub
            list.RaiseListChangedEvents = False
            Try
                BindingContext(DataSource, DataMember).EndCurrentEdit()
            Finally
                list.RaiseListChangedEvents = True
            End Try
            _committed = drv
            If list.IndexOf(drv) < 0 Then list.ResetBindings(False)
        End Sub

        ''' <summary>
        ''' Mono begins the row with the current cell in the new row, which it removes: the current cell first steps to
        ''' the row above. No row is begun while the current cell leaves the new row, while one is being begun or chosen rows are deleted,
        ''' nor when the new row does not stand right after the list's rows (the list changed, the grid not yet, as when another grid
        ''' bound to the list cancels the row it began).
        ''' </summary>
        Protected Overrides Sub OnUserAddedRow(ByVal e As DataGridViewRowEventArgs)
            If _leavingNewRow OrElse _addingRow OrElse _deletingRows OrElse (DataSource IsNot Nothing AndAlso NewRowIndex <> BindingContext(DataSource, DataMember).Count) Then Exit Sub
            _addingRow = True
            Try
                If NewRowIndex > 0 Then MyBase.SetCurrentCellAddressCore(CurrentCellAddress.X, NewRowIndex - 1, True, False, False) Else MyBase.SetCurrentCellAddressCore(-1, -1, True, False, False)
                MyBase.OnUserAddedRow(e)
            Finally
                _addingRow = False
            End Try
        End Sub

        ''' <summary>
        ''' A value pushed into a row of a sorted or filtered list moves the row while Mono goes on by the row indexes it had: the list
        ''' does not announce the push (the grid's rows read the list by index), and the grid is drawn anew after.
        ''' </summary>
        Protected Overrides Sub OnCellValidated(ByVal e As DataGridViewCellEventArgs)
            MyBase.OnCellValidated(e)
            Dim list As BindingSource = TryCast(DataSource, BindingSource)
            If list Is Nothing OrElse e.RowIndex < 0 OrElse e.RowIndex = NewRowIndex Then Exit Sub
            _hushed = True
            list.RaiseListChangedEvents = False
        End Sub

        Protected Overrides Sub OnCellValueChanged(ByVal e As DataGridViewCellEventArgs)
            Unhush()
            MyBase.OnCellValueChanged(e)
        End Sub

        Protected Overrides Sub OnDataError(ByVal displayErrorDialogIfNoHandler As Boolean, ByVal e As DataGridViewDataErrorEventArgs)
            Unhush()
            MyBase.OnDataError(displayErrorDialogIfNoHandler, e)
        End Sub

        Private Sub Unhush()
            If Not _hushed Then Exit Sub
            CType(DataSource, BindingSource).RaiseListChangedEvents = True
            _hushed = False
            Invalidate()
        End Sub

        ''' <summary>
        ''' Leaving the new row, Mono cancels the row begun in it and enters the new row again: no row is begun then.
        ''' A move to another cell of the new row without an edit goes through the row above. An edit of the new row ends before
        ''' the current cell leaves for another row: the row it commits may leave the list, and Mono would move by the old rows.
        ''' </summary>
        Protected Overrides Function SetCurrentCellAddressCore(ByVal columnIndex As Integer, ByVal rowIndex As Integer, ByVal setAnchorCellAddress As Boolean, ByVal validateCurrentCell As Boolean, ByVal throughMouseClick As Boolean) As Boolean
            Dim current As Point = CurrentCellAddress
            If _leavingNewRow OrElse current.Y < 0 OrElse current.Y <> NewRowIndex OrElse (current.Y = rowIndex AndAlso current.X = columnIndex) Then
                Return MyBase.SetCurrentCellAddressCore(columnIndex, rowIndex, setAnchorCellAddress, validateCurrentCell, throughMouseClick)
            End If
            If rowIndex <> current.Y AndAlso IsCurrentCellInEditMode AndAlso Not EndEdit() Then Return False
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
        ''' Tab in an edit of the new row: Mono would go on from the next new row; instead the edit ends and the next cell of its row,
        ''' after its last cell the first cell of the next new row, is current. Its row is where the list now holds it, the new row
        ''' when the list no longer shows it.
        ''' </summary>
        Protected Overrides Function ProcessDialogKey(ByVal keyData As Keys) As Boolean
            If (keyData And Keys.KeyCode) <> Keys.Tab OrElse Not IsCurrentCellInEditMode OrElse CurrentCellAddress.Y <> NewRowIndex Then Return MyBase.ProcessDialogKey(keyData)
            Dim cell As Point = CurrentCellAddress
            Dim back As Boolean = (keyData And Keys.Shift) = Keys.Shift
            Dim order As Integer = Columns(cell.X).DisplayIndex
            Dim nextColumn As DataGridViewColumn = Columns.Cast(Of DataGridViewColumn).Where(Function(c) c.Visible AndAlso If(back, c.DisplayIndex < order, c.DisplayIndex > order)).OrderBy(Function(c) If(back, -c.DisplayIndex, c.DisplayIndex)).FirstOrDefault()
            _committed = Nothing
            If Not EndEdit() Then Return True
            If _committed IsNot Nothing Then
                Dim i As Integer = CType(DataSource, BindingSource).IndexOf(_committed)
                cell.Y = If(i >= 0, i, NewRowIndex)
            End If
            If nextColumn IsNot Nothing Then
                CurrentCell = Rows(cell.Y).Cells(nextColumn.Index)
            ElseIf Not back Then
                CurrentCell = Rows(NewRowIndex).Cells(Columns.GetFirstColumn(DataGridViewElementStates.Visible).Index)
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

#End Region

        Protected Overrides Sub OnCurrentCellChanged(ByVal e As EventArgs)
            MyBase.OnCurrentCellChanged(e)
            RaiseEvent AfterRowColChange(Me, New RowColEventArgs(CurrentCellAddress.Y, CurrentCellAddress.X))
        End Sub

        Private Sub EditorMouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles _editor.MouseUp
            RaiseEvent EditMouseUp(Me, EventArgs.Empty)
        End Sub
    End Class

End Namespace
