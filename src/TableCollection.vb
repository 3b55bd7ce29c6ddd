Option Compare Text

''' <summary>
''' 数据表集合：按名称或位置查找已打开的表。
''' </summary>
Partial Public Class TableCollection

    Friend Sub New()
        ' Keys are each table's display name; the dictionary uses its default case-sensitive
        ' comparer, so Option Compare Text does not make name lookups case-insensitive.
        _tables = New Dictionary(Of String, Table)
    End Sub

    ''' <summary>
    ''' 按名称返回表，名称不存在时返回Nothing。
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal name As String) As Table
        Get
            Dim t As Table = Nothing
            _tables.TryGetValue(name, t)
            Return t
        End Get
    End Property

    Default Public ReadOnly Property Item(ByVal index As Integer) As Table
        Get
            ' Positions follow the dictionary's enumeration order, which is the same order
            ' GetEnumerator yields. An index outside 0 to Count-1 throws
            ' ArgumentOutOfRangeException.
            Return _tables.Values.ElementAt(index)
        End Get
    End Property

    Public ReadOnly Property Count() As Integer
        Get
            Return _tables.Count
        End Get
    End Property

    Friend Sub Add(ByVal table As Table)
        ' Dictionary.Add throws ArgumentException when a table with the same display name is
        ' already in the collection.
        _tables.Add(table._displayName, table)
    End Sub

    Public Function GetEnumerator() As IEnumerator(Of Table) Implements IEnumerable(Of Table).GetEnumerator
        Return _tables.Values.GetEnumerator()
    End Function

    Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
        Return GetEnumerator()
    End Function
End Class
