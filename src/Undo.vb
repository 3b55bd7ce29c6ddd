''' <summary>
''' Two undo contracts: IUndoBase only undoes, while UndoBase also redoes.
''' </summary>
Public Interface IUndoBase
  Sub Undo()
End Interface

Public Interface UndoBase
  Sub Undo()
  Sub Redo()
End Interface
