' Undo record for the Locked state of several columns; Undo and Redo are one toggle that applies
' the stored states, flips them, then repaints the main grid if a main form exists.
Option Compare Text

Partial Public Class LockColUndo
    Implements UndoBase

#Region "变量"

    Private _cols As List(Of DataCol)
    Private _lockStates As List(Of Boolean)

#End Region

#Region "构造"

    ''' <summary>
    ''' 记下各列的新锁定状态 lockStates；重做（Redo）时设为新状态，记录随之取反
    ''' </summary>
    Friend Sub New(ByVal cols As List(Of DataCol), ByVal lockStates As List(Of Boolean))
        _cols = cols
        _lockStates = lockStates
    End Sub

#End Region

#Region "方法"

    ''' <summary>
    ''' 把各列的锁定状态设回记录的状态；记录随之取反，供再次调用时恢复
    ''' </summary>
    Public Sub Undo() Implements UndoBase.Undo
        ' _lockStates(i) belongs to _cols(i); example with stored True: one call locks the column
        ' and stores False, the next unlocks it and stores True.
        For i As Integer = 0 To _cols.Count - 1
            _cols(i).Locked = _lockStates(i)
            _lockStates(i) = Not _lockStates(i)
        Next
        '表格重绘锁定标记
        If MainForm.Instance IsNot Nothing Then MainForm.Instance.Grid.Invalidate()
    End Sub

    Public Sub Redo() Implements UndoBase.Redo
        Undo()
    End Sub

#End Region

End Class
