Option Compare Text
''' <summary>
''' Dialog whose lstTables check list chooses tables to reset.
''' </summary>
Public Class frmInitialize

    ''' <summary>
    ''' 列出允许初始化的表（表属性“允许初始化”）
    ''' </summary>
    Private Sub frmInitialize_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Only tables whose settings allow it are listed; the list holds names, which btnOk_Click
        ' resolves back through GlobalProperties.DataTables.
        For Each dt As DataTable In GlobalProperties.DataTables
            If dt.Settings.AllowInitialize Then lstTables.Items.Add(dt.Name)
        Next
    End Sub

    ''' <summary>
    ''' 清空所勾选各表的行；子表在前，级联删除的约束不会挡住父表
    ''' </summary>
    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Dim tables As List(Of System.Data.DataTable) = lstTables.CheckedItems.Cast(Of String).Select(Function(n) GlobalProperties.DataTables(n).BaseTable).ToList
        ' Tables are sorted by number of parent relations, most first, so a table with two parents
        ' is cleared before one with none.
        tables.Sort(Function(a, b) b.ParentRelations.Count.CompareTo(a.ParentRelations.Count))
        Try
            For Each bt As System.Data.DataTable In tables
                ' The rows are copied to a list first because deleting an added row removes it
                ' from the collection during enumeration; rows already deleted are skipped because
                ' deleting them again throws.
                For Each r As DataRow In bt.Rows.Cast(Of DataRow).ToList
                    If r.RowState <> DataRowState.Deleted Then r.Delete()
                Next
            Next
        Catch ex As InvalidConstraintException
            ' On a constraint failure the message is shown and the dialog stays open.
            MessageBox.Show(Me, ex.Message, Text)
            Exit Sub
        End Try
        Me.DialogResult = DialogResult.OK
    End Sub
End Class
