Option Compare Text

Partial Public Class LockRowUndo
    Implements UndoBase

#Region "变量"

    Private _rows As List(Of System.Data.DataRow)
    Private _values As List(Of Object)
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


End Class
