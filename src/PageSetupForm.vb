''' <summary>
''' Form that keeps a PrintPageProperty and printer settings in private fields.
''' </summary>
Public Class PageSetupForm
    Private _PageProperty As PrintPageProperty
    Private _PrinterSettings As System.Drawing.Printing.PrinterSettings
End Class
