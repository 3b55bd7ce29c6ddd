Option Compare Text

Imports System
Imports System.Data.OleDb
Imports System.Windows.Forms

Friend Class frmSelectOuterTableColumns
    Dim ole As OleDbConnection
    Dim path As String
    Dim img As Image
    ''' <summary>
    ''' Read-only auto property, so only code inside this class can assign it.
    ''' </summary>
    Friend ReadOnly Property value() As String
End Class
