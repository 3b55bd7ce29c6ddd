Option Compare Text
''' <summary>
''' Dialog for importing delimited text; Tab, Comma or Custom plus txtSeparator choose the
''' separator.
''' </summary>
Friend Class frmImportFromText
    ''' <summary>
    ''' Nothing until assigned, so check it before reading the file.
    ''' </summary>
    Friend FileName As String

End Class
