Option Compare Text

Imports System
Imports System.Windows.Forms
Imports System.Data

''' <summary>
''' Public, while the other editor forms in this namespace are Friend.
''' </summary>
Public Class frmQueryEditor
    Dim row As DataRow
End Class
