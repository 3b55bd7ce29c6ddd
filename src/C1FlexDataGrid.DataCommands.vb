Option Compare Text

Partial Public Class C1FlexDataGrid

    ''' <summary>
    ''' 编辑结束后，值有改变时把单元格的撤销步骤记入表的撤销列表
    ''' </summary>
    Private Sub C1FlexDataGrid_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles Me.AfterEdit
        ' An undo step is recorded only when the edit actually changed something.
        If Undo IsNot Nothing AndAlso Table IsNot Nothing AndAlso Undo.Changed Then Table.UndoList.Add(Undo)
        ' Undo is cleared in every case, so the next edit starts with a fresh undo step and an
        ' unchanged edit leaves nothing behind.
        Undo = Nothing
    End Sub

    ''' <summary>
    ''' 锁定的表、列和行不能编辑
    ''' </summary>
    Protected Overrides Sub OnCellBeginEdit(ByVal e As DataGridViewCellCancelEventArgs)
        ' The base method raises CellBeginEdit. Skipping it for a locked cell means no
        ' CellBeginEdit handler runs for that cell, including the handlers that open editors and
        ' run project code.
        e.Cancel = Table IsNot Nothing AndAlso Table.IsCellLocked(Me, e.RowIndex, e.ColumnIndex)
        If Not e.Cancel Then MyBase.OnCellBeginEdit(e)
    End Sub

    ''' <summary>
    ''' 按Delete键删除选定的行：表设置了删除行需要确认时，先问一次，答否则各行都保留
    ''' </summary>
    Protected Overrides Function ProcessDataGridViewKey(ByVal e As System.Windows.Forms.KeyEventArgs) As Boolean
        ' Returning True marks the key as handled, so the base grid never deletes the rows. The
        ' prompt appears only when at least one selected row is a real row, not the new-row
        ' placeholder.
        If e.KeyCode = Keys.Delete AndAlso AllowUserToDeleteRows AndAlso Table IsNot Nothing AndAlso Table.DataTable IsNot Nothing AndAlso SelectedRows.Cast(Of DataGridViewRow).Any(Function(r) Not r.IsNewRow) AndAlso
            Table.DataTable.Settings.DeleteRowPrompt AndAlso MessageBox.Show(FindForm(), "确定要删除选定的行吗？", "删除行", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Return True
        ' In every other case the key goes to the base grid, which deletes the rows as usual.
        Return MyBase.ProcessDataGridViewKey(e)
    End Function

    ''' <summary>
    ''' 锁定列（SysLockKey）不在表格中显示
    ''' </summary>
    Protected Overrides Sub OnColumnAdded(ByVal e As DataGridViewColumnEventArgs)
        ' Under Option Compare Text, this = comparison ignores case.
        If e.Column.DataPropertyName = SysLockKey Then e.Column.Visible = False
        MyBase.OnColumnAdded(e)
    End Sub

End Class
