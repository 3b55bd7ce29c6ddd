''' <summary>
''' Holds a set of database access objects (an ADOX table collection and catalog, an ADODB
''' connection, an OLE DB connection, and a DataSet with two DataTables) and exposes the three ADO
''' objects through read-only properties.
''' </summary>
Class DataStructureObjects
    Private _Tables As ADOXTables
    Private _Catalog As ADOX.Catalog
    Private _Connection As ADODB.Connection
    Private DsSystem As DataSet
    ''' <summary>
    ''' These tables are Friend rather than wrapped in properties, so other code in the same
    ''' assembly can read and replace them directly.
    ''' </summary>
    Friend tblTables As System.Data.DataTable
    Friend tblColumns As System.Data.DataTable
    Dim DataBasePath As String
    Dim CreateSolutionTable As Boolean
    Dim UsePublicComand As Boolean
    Private OleDbConnection1 As OleDb.OleDbConnection

    Friend ReadOnly Property Tables() As ADOXTables
        Get
            Return _Tables
        End Get
    End Property

    Friend ReadOnly Property Catalog() As ADOX.Catalog
        Get
            Return _Catalog
        End Get
    End Property

    Friend ReadOnly Property Connection() As ADODB.Connection
        Get
            Return _Connection
        End Get
    End Property
End Class
