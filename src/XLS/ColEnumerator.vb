Option Compare Text

Namespace XLS
Partial Public Class ColEnumerator
    Implements System.Collections.Generic.IEnumerator(Of Col)

#Region "变量"

    Private _columns As C1.C1Excel.XLColumnCollection
    Private _index As Integer
    Private _disposedValue As Boolean

#End Region

#Region "实现接口方法"

    Public Sub Reset() Implements System.Collections.IEnumerator.Reset

        ' -1 places the enumerator before the first column, so MoveNext must run before Current is
        ' read.
        Me._index = -1
    End Sub
#End Region

End Class
End Namespace
