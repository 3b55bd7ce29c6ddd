Option Compare Text
Imports System.Drawing.Printing
''' <summary>
''' Option Compare Text makes String comparisons in this class ignore case.
''' </summary>
Public Class frmFormPageSetup

    Private _Property As PrintPageProperty

    ''' <summary>
    ''' PS is separate from the page settings kept in _Property.
    ''' </summary>
    Private PS As System.Drawing.Printing.PrinterSettings

End Class
