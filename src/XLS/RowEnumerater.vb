Option Compare Text

Namespace XLS
Partial Public Class RowEnumerater
    Implements System.Collections.Generic.IEnumerator(Of Row)


#Region "变量"

    Private _rows As C1.C1Excel.XLRowCollection
    Private _index As Integer
    Private _disposedValue As Boolean


#End Region

#Region "实现接口方法"
    Public Sub Reset() Implements System.Collections.IEnumerator.Reset

        ' -1 is before the first row, so MoveNext must advance before Current is read.
        Me._index = -1
    End Sub

#End Region


End Class
End Namespace
