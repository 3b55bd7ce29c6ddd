Option Compare Text

Partial Public Class UndoInfoListClass

    '可撤销的步骤，最后一个最先撤销
    Private _undoSteps As New List(Of UndoBase)
    '已撤销、可重做的步骤
    Private _redoSteps As New List(Of UndoBase)

    ''' <summary>
    ''' 记下一个已完成的步骤；此前撤销的步骤不能再重做
    ''' </summary>
    Friend Sub Add(ByVal [step] As UndoBase)
        ' Adding a step discards the redo history: after undoing B and then adding C, Redo returns
        ' False until something is undone again.
        _undoSteps.Add([step])
        _redoSteps.Clear()
    End Sub

    ''' <summary>
    ''' 撤销最后一个步骤；没有可撤销的步骤时返回 False
    ''' </summary>
    Friend Function Undo() As Boolean
        If _undoSteps.Count = 0 Then Return False
        ' Both lists are used as stacks whose top is the last element.
        Dim [step] As UndoBase = _undoSteps(_undoSteps.Count - 1)
        _undoSteps.RemoveAt(_undoSteps.Count - 1)
        [step].Undo()
        ' The undone step goes onto the redo stack, so Redo replays the most recently undone step
        ' first.
        _redoSteps.Add([step])
        Return True
    End Function

    ''' <summary>
    ''' 重做最后撤销的步骤；没有可重做的步骤时返回 False
    ''' </summary>
    Friend Function Redo() As Boolean
        If _redoSteps.Count = 0 Then Return False
        Dim [step] As UndoBase = _redoSteps(_redoSteps.Count - 1)
        _redoSteps.RemoveAt(_redoSteps.Count - 1)
        [step].Redo()
        ' Unlike Add, a redone step does not clear the redo stack, so several undone steps can be
        ' redone in turn.
        _undoSteps.Add([step])
        Return True
    End Function

End Class
