Option Compare Text
''' <summary>
''' Dialog for importing XML; lstTables chooses which table of the loaded DataSet to use.
''' </summary>
Friend Class frmImportFromXML
    Friend FileName As String
    ''' <summary>
    ''' Nothing until loaded; lstTables and Grid have no data before then.
    ''' </summary>
    Friend DataSet As System.Data.DataSet

    ''' <summary>
    ''' Grid and lstTables stay Nothing until InitializeComponent runs.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
