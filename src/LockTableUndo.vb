Option Compare Text

Partial Public Class LockTableUndo
    Implements UndoBase

#Region "变量"

    Private _table As DataTable
    Private _locked As Boolean

#End Region

#Region "方法"

    ''' <summary>
    ''' 把表的锁定状态设回记录的状态；记录随之取反，供再次调用时恢复
    ''' </summary>
    Public Sub Undo() Implements UndoBase.Undo
        _table.ReadOnly = _locked
        _locked = Not _locked
    End Sub

    Public Sub Redo() Implements UndoBase.Redo
        ' Redo reuses Undo, so running Undo again must also reapply the change.
        Undo()
    End Sub

#End Region

End Class
