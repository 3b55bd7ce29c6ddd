Option Compare Text
''' <summary>
''' Merge dialog for XML; the radio buttons choose how rows with matching keys are handled.
''' </summary>
Friend Class frmMergeFromXML
    Friend FileName As String
    ''' <summary>
    ''' Nothing until loaded; lstTables and Grid depend on it.
    ''' </summary>
    Friend DataSet As System.Data.DataSet

    ''' <summary>
    ''' Designer controls are Nothing until InitializeComponent runs.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
