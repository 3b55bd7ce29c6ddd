Public Class frmQuickImport
    ''' <summary>
    ''' Importer is a Friend field that the caller must assign before the form uses it. It is
    ''' Nothing until then.
    ''' </summary>
    Friend Importer As Importer
    Private _Connection As System.Data.OleDb.OleDbConnection

End Class
