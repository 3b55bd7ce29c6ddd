Option Compare Text

''' <summary>
''' Dialog for SQL against a data source; its controls come from the designer partial.
''' </summary>
Public Class frmExcuteSQL


End Class
