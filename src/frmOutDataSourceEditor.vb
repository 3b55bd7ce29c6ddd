Option Compare Text

Imports System
Imports System.Data
Imports System.Data.OleDb
Imports System.Windows.Forms

''' <summary>
''' Partial form; its text box, buttons and label are declared in the designer file.
''' </summary>
Friend Class frmOutDataSourceEditor
    Dim row As DataRow
    Dim ole As OleDbConnection
    Friend MustReload As Boolean
End Class
