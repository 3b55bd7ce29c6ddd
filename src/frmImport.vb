Friend Class frmImport
    Private _Connection As System.Data.OleDb.OleDbConnection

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

End Class
