Friend Class frmMerge
    Private _Connection As New System.Data.OleDb.OleDbConnection

    ''' <summary>
    ''' This writes into the existing _Connection, so that object must be created before this
    ''' property is set.
    ''' </summary>
    Friend WriteOnly Property ConnectionString() As String
        Set(ByVal value As String)
            _Connection.ConnectionString = value
        End Set
    End Property

End Class
