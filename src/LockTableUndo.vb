' Undo record for a table's lock flag, kept in its ReadOnly property; Undo and Redo are one toggle
' that applies the stored flag and then flips it.
Option Compare Text

Partial Public Class LockTableUndo
    Implements UndoBase

#Region "变量"

    Private _table As DataTable
    Private _locked As Boolean

#End Region

#Region "构造"

    ''' <summary>
    ''' 记下表的新锁定状态 locked；重做（Redo）时设为新状态，记录随之取反
    ''' </summary>
    Friend Sub New(ByVal table As DataTable, ByVal locked As Boolean)
        _table = table
        _locked = locked
    End Sub

#End Region

#Region "方法"

    ''' <summary>
    ''' 把表的锁定状态设回记录的状态；记录随之取反，供再次调用时恢复
    ''' </summary>
    Public Sub Undo() Implements UndoBase.Undo
        ' Example with stored True: one call makes the table read-only and stores False, the next
        ' makes it writable and stores True.
        _table.ReadOnly = _locked
        _locked = Not _locked
        '表格重绘锁定标记
        If MainForm.Instance IsNot Nothing Then MainForm.Instance.Grid.Invalidate()
    End Sub

    Public Sub Redo() Implements UndoBase.Redo
        Undo()
    End Sub

#End Region

End Class
