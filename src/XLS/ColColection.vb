' Presents a sheet's C1 XLColumnCollection as a collection of Col: the indexer and the enumerator
' hand out wrappers, while Count and Frozen read and write the C1 collection directly.
Option Compare Text

Namespace XLS
Partial Public Class ColColection
    Implements System.Collections.Generic.IEnumerable(Of Col)

#Region "变量"

    Private _columns As C1.C1Excel.XLColumnCollection

#End Region

#Region "声明"

    Friend Sub New(ByVal Coll As C1.C1Excel.XLColumnCollection)
        Me._columns = Coll

    End Sub

#End Region

#Region "属性"

    ''' <summary>
    ''' 返回集合中XLColumn对象总数
    ''' </summary>
    Public ReadOnly Property Count() As Integer
        Get
            Return _columns.Count
        End Get

    End Property

    ''' <summary>
    ''' 获取或设置工作表的左冻结区域的宽度。
    ''' </summary>
    Public Property Frozen() As Integer
        Get
            Return _columns.Frozen
        End Get
        Set(ByVal value As Integer)
            _columns.Frozen = value

        End Set
    End Property

    ''' <summary>
    ''' 获取指定索引处的列。
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal Index As Integer) As Col
        Get
            ' The index goes to the C1 collection unchanged and a new Col is built on each access,
            ' so two reads of one index give different wrappers over the same column.
            Return New Col(_columns(Index))
        End Get
    End Property

#End Region

#Region "实现方法"

    ''' <summary>
    ''' 返回一个能迭代集合的对象
    ''' </summary>
    Public Function GetEnumerator() As System.Collections.Generic.IEnumerator(Of Col) Implements System.Collections.Generic.IEnumerable(Of Col).GetEnumerator
        Return New ColEnumerator(_columns)

    End Function

    Private Function GetEnumeratorNonGeneric() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        ' The non-generic form calls the generic one, so For Each over either interface yields the
        ' same columns.
        Return GetEnumerator()

    End Function

#End Region

End Class
End Namespace
