Option Compare Text

Partial Public Class LockColUndo
    Implements UndoBase

#Region "变量"

    Private _cols As List(Of DataCol)
    Private _lockStates As List(Of Boolean)

#End Region

#Region "方法"

    Public Sub Redo() Implements UndoBase.Redo
        ' Redo reuses Undo, so running Undo again must also reapply the change.
        Undo()
    End Sub

#End Region

End Class
