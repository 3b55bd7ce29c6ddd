Option Compare Text

Partial Public Class C1FlexDataGrid

    ''' <summary>
    ''' 编辑结束后，值有改变时把单元格的撤销步骤记入表的撤销列表
    ''' </summary>
    Private Sub C1FlexDataGrid_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles Me.AfterEdit
        If Undo IsNot Nothing AndAlso Table IsNot Nothing AndAlso Undo.Changed Then Table.UndoList.Add(Undo)
        Undo = Nothing
    End Sub

    ''' <summary>
    ''' 锁定的表、列和行不能编辑
    ''' </summary>
    Protected Overrides Sub OnCellBeginEdit(ByVal e As DataGridViewCellCancelEventArgs)
        If Table IsNot Nothing AndAlso e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
            Dim dt As DataTable = GlobalProperties.DataTables(Table.BaseTable.TableName)
            Dim dc As DataCol = Table.DataColOf(Columns(e.ColumnIndex).DataPropertyName)
            Dim drv As DataRowView = TryCast(Rows(e.RowIndex).DataBoundItem, DataRowView)
            If (dt IsNot Nothing AndAlso dt.IsReadOnly) OrElse (dc IsNot Nothing AndAlso dc.IsLocked) OrElse (drv IsNot Nothing AndAlso Table.IsRowLocked(drv.Row)) Then
                e.Cancel = True
                Return
            End If
        End If
        MyBase.OnCellBeginEdit(e)
    End Sub

    ''' <summary>
    ''' 锁定列（SysLockKey）不在表格中显示
    ''' </summary>
    Protected Overrides Sub OnColumnAdded(ByVal e As DataGridViewColumnEventArgs)
        If e.Column.DataPropertyName = SysLockKey Then e.Column.Visible = False
        MyBase.OnColumnAdded(e)
    End Sub

End Class
