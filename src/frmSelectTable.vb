Option Compare Text

Imports System

''' <summary>
''' Partial form; its list box and two buttons are declared in the designer file.
''' </summary>
Friend Class frmSelectTable

End Class
