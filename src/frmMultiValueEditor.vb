Option Compare Text
Imports C1.Win.C1Input
''' <summary>
''' Drop-down form that picks several values through CheckedListBox and confirms with btnOK.
''' </summary>
Public Class frmMultiValueEditor

End Class
