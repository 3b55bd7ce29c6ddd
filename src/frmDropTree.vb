Option Compare Text

Partial Public Class frmDropTree

    Friend ReceiveColumns As String()
    ''' <summary>
    ''' These are Char fields, so each separator is exactly one character.
    ''' </summary>
    Friend PathSeparator As Char
    Friend ContentSeparator As Char
    Friend SeparateContent As Boolean
    Friend TreeSourceTable As DataTable
    Friend TreeBuildCols As String
    Friend TreeSourceCols As String
    Friend TreeFilter As String
    Friend Row As Row
    Friend Ready As Boolean

End Class
