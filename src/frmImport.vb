Friend Class frmImport
    Private _Connection As New System.Data.OleDb.OleDbConnection

    Friend WriteOnly Property ConnectionString() As String
        Set(ByVal value As String)
            _Connection.ConnectionString = value
        End Set
    End Property

    ''' <summary>
    ''' The selection handler is called with Nothing for both sender and e, so it must not use
    ''' either.
    ''' </summary>
    Private Sub chkAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        lstTables_SelectedIndexChanged(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' 选中全部表时不能再选单个表；否则在 Grid 中预览所选的表。
    ''' </summary>
    Private Sub lstTables_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        lstTables.Enabled = Not chkAll.Checked
        If chkAll.Checked OrElse lstTables.SelectedIndex < 0 Then
            Grid.DataSource = Nothing
            Return
        End If
        Dim dt As New System.Data.DataTable
        Using da As New System.Data.OleDb.OleDbDataAdapter("SELECT * FROM [" & lstTables.Text.Replace("]", "]]") & "]", _Connection)
            da.Fill(dt)
        End Using
        Grid.DataSource = dt
    End Sub

End Class
