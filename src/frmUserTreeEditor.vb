Imports System.Windows.Forms

''' <summary>
''' The base class frmTreeEditor is declared in the designer partial.
''' </summary>
Public Class frmUserTreeEditor

End Class
