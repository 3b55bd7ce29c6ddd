Option Compare Text

''' <summary>
''' 数据表：列值和行变化时执行项目的事件代码
''' </summary>
Partial Public Class DataTable

    ''' <summary>
    ''' 显示本数据表的表，事件参数中的表
    ''' </summary>
    Private Function EventTable() As Table
        ' Without a table collection the event args get no Table. Otherwise the Table is looked up
        ' by the underlying data table's name, which is also the key used for the table's own
        ' event code.
        If GlobalProperties.Tables Is Nothing Then Return Nothing
        Return GlobalProperties.Tables(_DataTable.TableName)
    End Function

    ''' <summary>
    ''' 以行row、列column和列的新值newValue执行项目的代码m，再执行本表表属性中事件eventName的代码（都是有的话），返回事件参数
    ''' </summary>
    Private Function RunRowCol(ByVal m As Reflection.MethodInfo, ByVal eventName As String, ByVal row As DataRow, ByVal column As DataColumn, Optional ByVal newValue As Object = Nothing) As RowColEventArgs
        ' The table-level method is looked up again on each call, so it always comes from the
        ' latest Compile. When neither the project-wide method nor the table's method exists, no
        ' args are built and Nothing is returned. Callers treat Nothing as "not cancelled".
        Dim tm As Reflection.MethodInfo = EventCode.TableMethod(_DataTable.TableName, eventName)
        If m Is Nothing AndAlso tm Is Nothing Then Return Nothing
        Dim t As Table = EventTable()
        ' Row-level events (adding, deleting, lock changes) pass no column, so their args carry no
        ' Col. NewValue is filled only by DataColChanging.
        Dim e As New RowColEventArgs(t, New Row(t, row), If(column Is Nothing, Nothing, New Col(t, column))) With {.NewValue = newValue}
        ' The project-wide code runs first and the table's code second, on the same args object.
        ' The table code therefore sees, and can overwrite, the Cancel set by the project code.
        ' Run reports and swallows exceptions, so a failing first handler does not stop the
        ' second.
        EventCode.Run(m, e)
        EventCode.Run(tm, e)
        Return e
    End Function

    '锁定列的值将要改变的行，列值改变后执行AfterLockDataRow或AfterUnlockDataRow
    Private _lockingRow As DataRow

    ''' <summary>
    ''' DataColChanging：e.NewValue为列的新值，代码取消时列保持原值。锁定列（SysLockKey）改变时执行BeforeLockDataRow或BeforeUnlockDataRow和表的DataRowLockedChanging，代码取消时行的锁定不变
    ''' </summary>
    Private Sub _DataTable_ColumnChanging(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs) Handles _DataTable.ColumnChanging
        ' The uniqueness check runs before any event code, even with no project loaded. Detached
        ' rows are skipped. Example: if another row already holds "A", writing "a" in a table with
        ' CaseSensitive False throws ConstraintException and the column keeps its value.
        If e.Column.Unique AndAlso e.Row.RowState <> DataRowState.Detached AndAlso IsRepeated(e.Row, e.Column, e.ProposedValue) Then Throw New ConstraintException("列" & e.Column.ColumnName & "禁止重复，已经有值" & Convert.ToString(e.ProposedValue) & "。")
        ' With no loaded project there is no event code to run.
        If FriendProperties.CurrentProjectProperty Is Nothing Then Exit Sub
        If e.Column.ColumnName = SysLockKey Then
            ' DBNull and False both mean unlocked. Comparing with the row's current lock state
            ' means a write that does not change the state runs no lock events, for example
            ' writing True to a row that is already locked.
            Dim locking As Boolean = Not IsDBNull(e.ProposedValue) AndAlso CBool(e.ProposedValue)
            If locking = Global.Evvivia.Table.IsRowLocked(e.Row) Then Exit Sub
            With FriendProperties.CurrentProjectProperty
                ' Chooses the lock or unlock method by the proposed state. The column is passed as
                ' Nothing, and the table's own DataRowLockedChanging code also runs.
                Dim lockArgs As RowColEventArgs = RunRowCol(If(locking, .BeforeLockDataRowMethod, .BeforeUnlockDataRowMethod), "DataRowLockedChanging", e.Row, Nothing)
                ' On cancel, the proposed value is replaced by the value already in the row, so
                ' the write changes nothing. Otherwise the row is remembered, so that
                ' ColumnChanged knows this change passed the Before events and should run the
                ' After events.
                If lockArgs IsNot Nothing AndAlso lockArgs.Cancel Then e.ProposedValue = e.Row(e.Column) Else _lockingRow = e.Row
            End With
            ' A change to the lock column never runs DataColChanging or DataColChanged.
            Exit Sub
        End If
        ' The proposed value is offered as NewValue. Only Cancel is read back from the returned
        ' args.
        Dim args As RowColEventArgs = RunRowCol(FriendProperties.CurrentProjectProperty.DataColChangingMethod, "DataColChanging", e.Row, e.Column, e.ProposedValue)
        ' Cancelling turns the write into a no-op by proposing the value the row currently returns
        ' for the column.
        If args IsNot Nothing AndAlso args.Cancel Then e.ProposedValue = e.Row(e.Column)
    End Sub

    ''' <summary>
    ''' 本表另一行的列column是否已有值value，比较同表的唯一约束（空值也算，文字按表的CaseSensitive）：
    ''' 编辑中的行到结束编辑才检查唯一约束，禁止重复的列在值写入时即拒绝重复的值；还未加入表的新行在加入时由唯一约束拒绝
    ''' </summary>
    Private Shared Function IsRepeated(ByVal row As DataRow, ByVal column As DataColumn, ByVal value As Object) As Boolean
        ' Both sides become invariant-culture text, so Integer 1 and the string "1" compare equal.
        ' Nothing and DBNull become Nothing, and String.Compare counts two Nothings as equal, so a
        ' second empty value in a unique column counts as repeated. Nothing still differs from "".
        Dim text As String = If(value Is Nothing OrElse IsDBNull(value), Nothing, Convert.ToString(value, Globalization.CultureInfo.InvariantCulture))
        For Each r As DataRow In column.Table.Rows
            ' Skips the row being changed and any deleted rows. Reading the current value of a
            ' Deleted row would throw.
            If r Is row OrElse r.RowState = DataRowState.Deleted Then Continue For
            ' The ignoreCase argument is the inverse of the table's CaseSensitive. Each write
            ' scans every row of the table.
            If String.Compare(If(IsDBNull(r(column)), Nothing, Convert.ToString(r(column), Globalization.CultureInfo.InvariantCulture)), text, Not column.Table.CaseSensitive) = 0 Then Return True
        Next
        Return False
    End Function

    Private Sub _DataTable_ColumnChanged(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs) Handles _DataTable.ColumnChanged
        ' With no loaded project, no After events run.
        If FriendProperties.CurrentProjectProperty Is Nothing Then Exit Sub
        If e.Column.ColumnName = SysLockKey Then
            ' Only the row remembered by ColumnChanging runs the After events. No-op writes,
            ' cancelled writes and writes made while no project was loaded never set the field, so
            ' they are skipped here.
            If e.Row IsNot _lockingRow Then Exit Sub
            ' Cleared before the code runs, so a lock change made by the After code itself is
            ' handled as a new change.
            _lockingRow = Nothing
            With FriendProperties.CurrentProjectProperty
                ' The lock state is read after the change, so a row that ended up locked runs the
                ' AfterLockDataRow code and its table's DataRowLockedChanged code.
                RunRowCol(If(Global.Evvivia.Table.IsRowLocked(e.Row), .AfterLockDataRowMethod, .AfterUnlockDataRowMethod), "DataRowLockedChanged", e.Row, Nothing)
            End With
            Exit Sub
        End If
        ' No NewValue is passed, because the new value is already in the row.
        RunRowCol(FriendProperties.CurrentProjectProperty.DataColChangedMethod, "DataColChanged", e.Row, e.Column)
    End Sub

    'DataRowAdding的代码取消了的新行，加入数据表时即撤销
    Private _cancelledRow As DataRow

    ''' <summary>
    ''' DataRowAdding：新行还未加入数据表，代码取消时新行不加入（加入时即撤销，不执行DataRowAdded）
    ''' </summary>
    Private Sub _DataTable_TableNewRow(ByVal sender As Object, ByVal e As DataTableNewRowEventArgs) Handles _DataTable.TableNewRow
        ' TableNewRow fires inside NewRow, before the row belongs to the table.
        If FriendProperties.CurrentProjectProperty Is Nothing Then Exit Sub
        ' No column is passed for DataRowAdding, and the row is not yet in the table.
        Dim args As RowColEventArgs = RunRowCol(FriendProperties.CurrentProjectProperty.DataRowAddingMethod, "DataRowAdding", e.Row, Nothing)
        ' One field holds the decision, so each NewRow replaces the previous one. A cancelled row
        ' is rejected only if it is added before the next NewRow.
        _cancelledRow = If(args IsNot Nothing AndAlso args.Cancel, e.Row, Nothing)
    End Sub

    Private Sub _DataTable_RowChanged(ByVal sender As Object, ByVal e As DataRowChangeEventArgs) Handles _DataTable.RowChanged
        ' Only additions are handled here. Edits and commits also raise RowChanged, but they are
        ' ignored.
        If FriendProperties.CurrentProjectProperty Is Nothing OrElse e.Action <> DataRowAction.Add Then Exit Sub
        ' By now the cancelled row is already in the table. RejectChanges on an Added row removes
        ' it again, and DataRowAdded does not run for it.
        If e.Row Is _cancelledRow Then
            _cancelledRow = Nothing
            e.Row.RejectChanges()
            Exit Sub
        End If
        ' Rows that were not cancelled run the project's and the table's DataRowAdded code.
        RunRowCol(FriendProperties.CurrentProjectProperty.DataRowAddedMethod, "DataRowAdded", e.Row, Nothing)
    End Sub

    Private Sub _DataTable_RowDeleting(ByVal sender As Object, ByVal e As DataRowChangeEventArgs) Handles _DataTable.RowDeleting
        If FriendProperties.CurrentProjectProperty Is Nothing Then Exit Sub
        ' The args returned here are not examined, so the deletion goes ahead whatever the code
        ' sets.
        RunRowCol(FriendProperties.CurrentProjectProperty.DataRowDeletingMethod, "DataRowDeleting", e.Row, Nothing)
    End Sub

    Private Sub _DataTable_RowDeleted(ByVal sender As Object, ByVal e As DataRowChangeEventArgs) Handles _DataTable.RowDeleted
        If FriendProperties.CurrentProjectProperty Is Nothing Then Exit Sub
        ' Runs after the row has been marked deleted or removed, with no column in the args.
        RunRowCol(FriendProperties.CurrentProjectProperty.DataRowDeletedMethod, "DataRowDeleted", e.Row, Nothing)
    End Sub

    ''' <summary>
    ''' 单行模式（记录表格）所用的事件：填入本表表属性中编译好的代码（没有时为Nothing）；
    ''' 表属性中没有单元格进入离开、鼠标按下松开移动和焦点的事件，那几个保持为Nothing
    ''' </summary>
    Friend Sub FillEventCaches()
        ' A DataCol-less table or one without a base table keeps its old cached values.
        If _DataTable Is Nothing Then Exit Sub
        ' These caches must be refilled after every Compile; EventCode.FillCaches does this for
        ' each data table. An event with no compiled code leaves its field Nothing.
        Dim name As String = _DataTable.TableName
        _beforeEditMethod = EventCode.TableMethod(name, "PrepareEdit")
        _validateEditMethod = EventCode.TableMethod(name, "ValidateEdit")
        _afterEditMethod = EventCode.TableMethod(name, "AfterEdit")
        _keyDownMethod = EventCode.TableMethod(name, "KeyDown")
        ' The key-press cache is filled from the table's KeyPressEdit event.
        _keyPressMethod = EventCode.TableMethod(name, "KeyPressEdit")
        _keyUpMethod = EventCode.TableMethod(name, "KeyUp")
        _clickMethod = EventCode.TableMethod(name, "Click")
        _doubleClickMethod = EventCode.TableMethod(name, "DoubleClick")
        _frdMouseEnterCellMethod = EventCode.TableMethod(name, "MouseEnterCell")
        _frdMouseLeaveCellMethod = EventCode.TableMethod(name, "MouseLeaveCell")
    End Sub

End Class
