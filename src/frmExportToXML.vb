Option Compare Text

Friend Class frmExportToXML

    ''' <summary>
    ''' Friend, so other code in this assembly can read or set it.
    ''' </summary>
    Friend FileName As String


End Class
