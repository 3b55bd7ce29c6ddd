Option Compare Text

''' <summary>
''' 记录表格（单行模式）：编辑、单击、双击、鼠标进出单元格和按键时执行所显示数据表的表属性中的事件代码（DataTable缓存的MethodInfo）
''' </summary>
Partial Public Class RecordGrid

    '事件参数中的记录表格
    Private _eventGrid As WinForm.RecordGrid

    ''' <summary>
    ''' 以第rowIndex行、第colIndex列的单元格执行代码m，返回事件参数；没有代码或不是数据行时不执行，返回Nothing
    ''' </summary>
    Private Function RunCell(ByVal m As Reflection.MethodInfo, ByVal rowIndex As Integer, ByVal colIndex As Integer) As RowColEventArgs
        ' A header row or column (index -1) or any out-of-range row runs no code. The Nothing it
        ' returns is read by callers as "not cancelled".
        If m Is Nothing OrElse Table Is Nothing OrElse rowIndex < 0 OrElse rowIndex >= Rows.Count Then Return Nothing
        Dim drv As DataRowView = TryCast(Rows(rowIndex).DataBoundItem, DataRowView)
        ' A row not bound to a DataRowView runs no code.
        If drv Is Nothing Then Return Nothing
        ' An out-of-range column gives the name "", so the code gets Nothing for its column.
        Dim name As String = If(colIndex < 0 OrElse colIndex >= Columns.Count, "", Columns(colIndex).DataPropertyName)
        Dim c As Col = If(drv.Row.Table.Columns.Contains(name), New Col(Table, drv.Row.Table.Columns(name)), Nothing)
        ' One wrapper is created on first use and reused for every event of this grid.
        If _eventGrid Is Nothing Then _eventGrid = New WinForm.RecordGrid(Me)
        Dim e As New RowColEventArgs(Table, New Row(Table, drv.Row), c, Nothing, _eventGrid)
        EventCode.Run(m, e)
        ' The arguments are returned so callers can read the Cancel set by the code.
        Return e
    End Function

    Private Sub EventCode_CellBeginEdit(ByVal sender As Object, ByVal e As DataGridViewCellCancelEventArgs) Handles Me.CellBeginEdit
        If DataTable Is Nothing Then Exit Sub
        Dim args As RowColEventArgs = RunCell(DataTable._beforeEditMethod, e.RowIndex, e.ColumnIndex)
        If args IsNot Nothing AndAlso args.Cancel Then e.Cancel = True
    End Sub

    Private Sub EventCode_CellValidating(ByVal sender As Object, ByVal e As DataGridViewCellValidatingEventArgs) Handles Me.CellValidating
        ' Validation code runs only while a cell is being edited. Moving between cells without
        ' editing skips it.
        If DataTable Is Nothing OrElse Not IsCurrentCellInEditMode Then Exit Sub
        Dim args As RowColEventArgs = RunCell(DataTable._validateEditMethod, e.RowIndex, e.ColumnIndex)
        If args IsNot Nothing AndAlso args.Cancel Then e.Cancel = True
    End Sub

    Private Sub EventCode_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles Me.AfterEdit
        ' The row and column here are indexes in this grid, and RunCell checks them against its
        ' Rows and Columns.
        If DataTable IsNot Nothing Then RunCell(DataTable._afterEditMethod, e.Row, e.Col)
    End Sub

    Private Sub EventCode_CellClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles Me.CellClick
        If DataTable IsNot Nothing Then RunCell(DataTable._clickMethod, e.RowIndex, e.ColumnIndex)
    End Sub

    Private Sub EventCode_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles Me.CellDoubleClick
        If DataTable IsNot Nothing Then RunCell(DataTable._doubleClickMethod, e.RowIndex, e.ColumnIndex)
    End Sub

    Private Sub EventCode_CellMouseEnter(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles Me.CellMouseEnter
        If DataTable IsNot Nothing Then RunCell(DataTable._frdMouseEnterCellMethod, e.RowIndex, e.ColumnIndex)
    End Sub

    Private Sub EventCode_CellMouseLeave(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles Me.CellMouseLeave
        If DataTable IsNot Nothing Then RunCell(DataTable._frdMouseLeaveCellMethod, e.RowIndex, e.ColumnIndex)
    End Sub

    ''' <summary>
    ''' KeyDown、KeyUp：代码取消时按键不再传给表格
    ''' </summary>
    Private Sub RunKey(ByVal m As Reflection.MethodInfo, ByVal e As System.Windows.Forms.KeyEventArgs)
        If m Is Nothing Then Exit Sub
        Dim args As New KeyEventArgs(e, Table)
        EventCode.Run(m, args)
        ' The flags are only ever set, never cleared, so a Handled set by another handler stays.
        If args.Handled Then e.Handled = True
        If args.SuppressKeyPress Then e.SuppressKeyPress = True
    End Sub

    Private Sub EventCode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If DataTable IsNot Nothing Then RunKey(DataTable._keyDownMethod, e)
    End Sub

    Private Sub EventCode_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        If DataTable IsNot Nothing Then RunKey(DataTable._keyUpMethod, e)
    End Sub

    Private Sub EventCode_EditingControlShowing(ByVal sender As Object, ByVal e As DataGridViewEditingControlShowingEventArgs) Handles Me.EditingControlShowing
        ' Removing before adding keeps exactly one handler on an editing control that is reused
        ' across edits. Removing a handler that was never added does nothing.
        RemoveHandler e.Control.KeyPress, AddressOf EventCode_EditKeyPress
        AddHandler e.Control.KeyPress, AddressOf EventCode_EditKeyPress
    End Sub

    ''' <summary>
    ''' 编辑框中输入一个字符：参数的KeyData为字符码，代码设置Handled时字符不进入编辑框
    ''' </summary>
    Private Sub EventCode_EditKeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        ' Key presses from an editing control that this grid is no longer showing are ignored,
        ' since the handler stays on that control.
        If DataTable Is Nothing OrElse DataTable._keyPressMethod Is Nothing OrElse EditingControl IsNot sender Then Exit Sub
        Dim drv As DataRowView = TryCast(CurrentRow.DataBoundItem, DataRowView)
        If drv Is Nothing Then Exit Sub
        Dim name As String = CurrentCell.OwningColumn.DataPropertyName
        ' The character code is cast to Keys: 'a' is 97, which as Keys reads NumPad1.
        Dim args As New KeyEditEventArgs(New KeyEventArgs(New System.Windows.Forms.KeyEventArgs(CType(AscW(e.KeyChar), Keys)), Table), Table, New Row(Table, drv.Row), If(drv.Row.Table.Columns.Contains(name), New Col(Table, drv.Row.Table.Columns(name)), Nothing))
        EventCode.Run(DataTable._keyPressMethod, args)
        If args.Handled Then e.Handled = True
    End Sub

End Class

Namespace WinForm
    Partial Class RecordGrid

        ''' <summary>
        ''' 事件代码所见的记录表格：名称为放置它的控件的名称（如窗口中的记录表格控件）
        ''' </summary>
        Friend Sub New(ByVal grid As Evvivia.RecordGrid)
            _BaseGrid = grid
            ' A grid placed inside another control takes that control's name.
            Name = If(grid.Parent Is Nothing, grid.Name, grid.Parent.Name)
        End Sub
    End Class
End Namespace
