Option Compare Text
''' <summary>
''' Dialog whose lstTables check list chooses tables to reset.
''' </summary>
Public Class frmInitialize

End Class
