Option Compare Text

Partial Public Class LockTableUndo
    Implements UndoBase

#Region "变量"

    Private _table As DataTable
    Private _locked As Boolean

#End Region

#Region "方法"

    Public Sub Redo() Implements UndoBase.Redo
        ' Redo reuses Undo, so running Undo again must also reapply the change.
        Undo()
    End Sub

#End Region

End Class
