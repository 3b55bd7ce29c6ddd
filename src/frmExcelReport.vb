Option Compare Text

Public Class frmExcelReport


    Private dv As DataView
    ''' <summary>
    ''' Declared WithEvents so its events can be handled with Handles dm.
    ''' </summary>
    Private WithEvents dm As CurrencyManager
    Private dt As DataTable


End Class
