Option Compare Text

''' <summary>
''' Dialog for distinct column values; its controls come from the designer partial.
''' </summary>
Public Class frmGetUnique
End Class
