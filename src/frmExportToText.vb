Option Compare Text

Friend Class frmExportToText

    ''' <summary>
    ''' Friend, so other code in this assembly can read or set it.
    ''' </summary>
    Friend FileName As String

End Class
