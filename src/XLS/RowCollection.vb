' Presents a sheet's C1 XLRowCollection as a collection of Row: the indexer and RowEnumerater hand
' out wrappers, while Count and Frozen read and write the C1 collection directly.
Option Compare Text

Namespace XLS
Partial Public Class RowCollection
    Implements System.Collections.Generic.IEnumerable(Of Row)

#Region "变量"

    Private _rows As C1.C1Excel.XLRowCollection

#End Region

#Region "声明"

    Friend Sub New(ByVal Coll As C1.C1Excel.XLRowCollection)
        Me._rows = Coll

    End Sub

#End Region

#Region "属性"

    ''' <summary>
    ''' 返回集合中XLRow对象总数
    ''' </summary>
    Public ReadOnly Property Count() As Integer
        Get
            Return _rows.Count
        End Get

    End Property

    ''' <summary>
    ''' 获取或设置工作表的上冻结区域的高度
    ''' </summary>
    Public Property Frozen() As Integer
        Get
            Return _rows.Frozen
        End Get
        Set(ByVal value As Integer)
            _rows.Frozen = value

        End Set
    End Property

    ''' <summary>
    ''' 获取指定索引处的行
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal Index As Integer) As Row
        Get
            ' The index goes to the C1 collection unchanged and a new Row is built on each access,
            ' so two reads of one index give different wrappers over the same row.
            Return New Row(_rows(Index))
        End Get

    End Property

#End Region

#Region "实现方法"

    ''' <summary>
    ''' 返回一个能迭代集合的对象
    ''' </summary>
    Public Function GetEnumerator() As System.Collections.Generic.IEnumerator(Of Row) Implements System.Collections.Generic.IEnumerable(Of Row).GetEnumerator
        Return New RowEnumerater(_rows)

    End Function

    Private Function GetEnumeratorNonGeneric() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        ' The non-generic form calls the generic one, so For Each over either interface yields the
        ' same rows.
        Return GetEnumerator()

    End Function

#End Region

End Class

End Namespace
