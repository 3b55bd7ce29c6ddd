Option Compare Text

Namespace XLS
Partial Public Class RowEnumerater
    Implements System.Collections.Generic.IEnumerator(Of Row)


#Region "变量"

    ''' <summary>
    ''' Cleared by Dispose, after which MoveNext and Current cannot be used.
    ''' </summary>
    Private _rows As C1.C1Excel.XLRowCollection
    Private _index As Integer
    Private _disposedValue As Boolean


#End Region

#Region "声明"

    Friend Sub New(ByVal Coll As C1.C1Excel.XLRowCollection)
        Me._rows = Coll
        ' Reset puts the index before the first row.
        Me.Reset()

    End Sub

#End Region

#Region "属性"

    ''' <summary>
    ''' 获取当前 <c>Row</c>.
    ''' </summary>
    Public ReadOnly Property Current() As Row Implements System.Collections.Generic.IEnumerator(Of Row).Current
        Get
            ' Reading Current before the first MoveNext or past the last row throws.
            If _index = -1 OrElse _index >= _rows.Count Then
                Throw New InvalidOperationException("执行枚举操作，可能不是有效操作。")
            End If
            ' Each read wraps the row in a new Row object.
            Return New Row(_rows(_index))

        End Get
    End Property

#End Region

#Region "实现接口属性"

    Private ReadOnly Property CurrentObject() As Object Implements System.Collections.IEnumerator.Current
        Get
            ' Delegates to the typed Current, so the same checks apply.
            Return Current
        End Get
    End Property

#End Region

#Region "实现接口方法"
    Public Function MoveNext() As Boolean Implements System.Collections.IEnumerator.MoveNext
        Me._index += 1
        ' Example: 2 rows give True at indexes 0 and 1, then False at 2 and on every later call.
        Return Me._index < _rows.Count

    End Function

    Public Sub Reset() Implements System.Collections.IEnumerator.Reset

        ' -1 is before the first row, so MoveNext must advance before Current is read.
        Me._index = -1
    End Sub

    Public Sub Dispose() Implements System.IDisposable.Dispose
        ' Only the first Dispose clears the collection; repeated calls are no-ops.
        If Not Me._disposedValue Then
            Me._rows = Nothing
            Me._disposedValue = True
        End If

    End Sub

#End Region


End Class
End Namespace
