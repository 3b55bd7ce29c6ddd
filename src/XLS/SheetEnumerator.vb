' Walks a C1 XLSheetCollection by position, handing out Sheet wrappers: _index starts before the
' first sheet, MoveNext steps it and compares with the count at that moment, and Current wraps the
' sheet at _index.
Option Compare Text

Namespace XLS
Partial Public Class SheetEnumerator
    Implements System.Collections.Generic.IEnumerator(Of Sheet)

#Region "变量"

    Private _sheets As C1.C1Excel.XLSheetCollection
    Private _index As Integer
    Private _disposedValue As Boolean

#End Region

#Region "声明"

    Friend Sub New(ByVal Sheets As C1.C1Excel.XLSheetCollection)
        Me._sheets = Sheets
        Me.Reset()

    End Sub

#End Region

#Region "属性"

    ''' <summary>
    ''' 获取当前 <c>Sheet</c>.
    ''' </summary>
    Public ReadOnly Property Current() As Sheet Implements System.Collections.Generic.IEnumerator(Of Sheet).Current
        Get
            ' Example: with 3 sheets, MoveNext returns True at 0, 1 and 2 and False at 3; Current
            ' then throws, as it does before the first MoveNext.
            If _index = -1 OrElse _index >= _sheets.Count Then
                Throw New InvalidOperationException("执行枚举操作，可能不是有效操作。")
            End If
            Return New Sheet(_sheets(_index))

        End Get
    End Property

#End Region

#Region "实现接口属性"

    Private ReadOnly Property CurrentObject() As Object Implements System.Collections.IEnumerator.Current
        Get
            Return Current
        End Get
    End Property

#End Region

#Region "实现接口方法"

    Public Function MoveNext() As Boolean Implements System.Collections.IEnumerator.MoveNext
        Me._index += 1
        ' Count is read on every call; past the end _index keeps rising and MoveNext stays False.
        Return Me._index < _sheets.Count

    End Function

    Public Sub Reset() Implements System.Collections.IEnumerator.Reset

        Me._index = -1
    End Sub

    Public Sub Dispose() Implements System.IDisposable.Dispose
        If Not Me._disposedValue Then
            ' After this MoveNext throws NullReferenceException; Reset still works since it only
            ' sets _index.
            Me._sheets = Nothing
            Me._disposedValue = True
        End If

    End Sub

#End Region


End Class
End Namespace
