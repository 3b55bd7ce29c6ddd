Partial Friend Class CellUndo
    Implements UndoBase

    Private _Table As Table
    Private _Row As DataRow
    Private _Col As String
    Private _Value As Object

    ''' <summary>
    ''' Redo runs exactly the same step as Undo, so any change to Undo also changes redo.
    ''' </summary>
    Public Sub Redo() Implements UndoBase.Redo
        Undo()
    End Sub
End Class
