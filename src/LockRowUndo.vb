Option Compare Text

Partial Public Class LockRowUndo
    Implements UndoBase

#Region "变量"

    ''' <summary>
    ''' Rows whose SysLockKey column this step swaps; entry i pairs with _values(i), so both lists
    ''' must have the same length.
    ''' </summary>
    Private _rows As List(Of System.Data.DataRow)
    Private _values As List(Of Object)
#End Region


#Region "构造"

    ''' <summary>
    ''' 记下各行锁定列的新值 values；重做（Redo）时换上新值并记下原值
    ''' </summary>
    Friend Sub New(ByVal rows As List(Of System.Data.DataRow), ByVal values As List(Of Object))
        _rows = rows
        _values = values
    End Sub

#End Region

#Region "属性"

    ''' <summary>
    ''' 获取用户操作的数量
    ''' </summary>
    Public ReadOnly Property Count() As Integer
        Get
            ' Number of rows recorded in this undo step.
            Return _rows.Count
        End Get
    End Property

#End Region


#Region "方法"

    ''' <summary>
    ''' 把各行的锁定列换回记录的值，并记下被换下的值，供重做时换回
    ''' </summary>
    Public Sub Undo() Implements UndoBase.Undo
        For i As Integer = 0 To _rows.Count - 1
            ' The current value is read before it is overwritten so it can be stored back into
            ' _values, which makes the next call swap it again.
            Dim current As Object = _rows(i)(SysLockKey)
            _rows(i)(SysLockKey) = _values(i)
            _values(i) = current
        Next
    End Sub

    ''' <summary>
    ''' Undo is a swap, so calling it again restores whatever the previous call replaced; Undo and
    ''' Redo simply alternate.
    ''' </summary>
    Public Sub Redo() Implements UndoBase.Redo
        Undo()
    End Sub

#End Region

End Class
