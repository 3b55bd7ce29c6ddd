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

    ''' <summary>
    ''' 设置的打印页
    ''' </summary>
    Friend Property PrintPageProperty() As PrintPageProperty
        Get
            Return _Property
        End Get
        Set(ByVal value As PrintPageProperty)
            _Property = value
        End Set
    End Property

End Class
