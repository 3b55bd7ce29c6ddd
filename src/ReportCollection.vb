' Lets the reports in _reports, a dictionary keyed by string, be looped over as Report objects;
' both enumerator forms yield the dictionary's values.
Option Compare Text

Partial Public Class ReportCollection
    Implements IEnumerable(Of Report)

#Region "变量"

    Private _reports As Dictionary(Of String, Report)

#End Region

#Region "实现方法"

    ''' <summary>
    ''' 返回一个能迭代集合的对象
    ''' </summary>
    Public Function GetEnumerator() As IEnumerator(Of Report) Implements IEnumerable(Of Report).GetEnumerator
        ' Changing the dictionary while a loop is running makes the enumerator throw
        ' InvalidOperationException.
        Return _reports.Values.GetEnumerator()

    End Function

    Private Function GetEnumeratorNonGeneric() As IEnumerator Implements IEnumerable.GetEnumerator
        Return GetEnumerator()

    End Function

#End Region

End Class
