' Snapshots one cell's value when built and undoes edits by swapping: Undo writes the saved value
' back and keeps the value it replaced, so Redo just repeats the swap. For example, a cell
' recorded as 5 and then edited to 8 goes back to 5 on Undo, with 8 saved, and returns to 8 on
' Redo.
Partial Friend Class CellUndo
    Implements UndoBase

    Private _Table As Table
    Private _Row As DataRow
    Private _Col As String
    Private _Value As Object

    ''' <summary>
    ''' 记下行 row 中列 col 现在的值
    ''' </summary>
    Friend Sub New(ByVal table As Table, ByVal row As DataRow, ByVal col As String)
        _Table = table
        _Row = row
        _Col = col
        _Value = row(col)
    End Sub

    ''' <summary>
    ''' 单元格的值是否已不同于记录的值（行已不在表中时为False）
    ''' </summary>
    Friend ReadOnly Property Changed() As Boolean
        Get
            Return _Row.HasVersion(DataRowVersion.Default) AndAlso Not Object.Equals(_Row(_Col), _Value)
        End Get
    End Property

    Public Sub Redo() Implements UndoBase.Redo
        Undo()
    End Sub

    ''' <summary>
    ''' 把单元格换回记录的值，并记下被换下的值，供再次调用时换回
    ''' </summary>
    Public Sub Undo() Implements UndoBase.Undo
        Dim current As Object = _Row(_Col)
        _Row(_Col) = _Value
        _Value = current
    End Sub
End Class
