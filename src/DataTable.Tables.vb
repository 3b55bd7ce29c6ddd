Option Compare Text

''' <summary>
''' 字段组：按名称查找，以及增删改列之后与数据表的列对齐
''' </summary>
Partial Public Class DataColCollection

    ''' <summary>
    ''' 按名称返回DataCol，没有该列时返回Nothing
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal name As String) As DataCol
        Get
            Return _items.Values.FirstOrDefault(Function(c) String.Equals(c.Name, name, StringComparison.OrdinalIgnoreCase))
        End Get
    End Property

    ''' <summary>
    ''' 与数据表的列对齐：仍在表中的列保留其DataCol（及设置），新列建立DataCol，已删除的列去掉
    ''' </summary>
    Friend Sub Refresh()
        Dim old As List(Of DataCol) = _items.Values.ToList
        _items = New Dictionary(Of String, DataCol)
        For Each c As System.Data.DataColumn In _baseTable.Columns
            Dim d As DataCol = old.FirstOrDefault(Function(x) x.BaseColumn Is c)
            If d Is Nothing Then d = New DataCol(c)
            _items.Add(c.ColumnName, d)
        Next
    End Sub
End Class

Partial Public Class DataCol
    ''' <summary>
    ''' 所包装的DataColumn
    ''' </summary>
    Friend ReadOnly Property BaseColumn() As System.Data.DataColumn
        Get
            Return _baseColumn
        End Get
    End Property
End Class

''' <summary>
''' 数据表集合：删除和重命名表
''' </summary>
Partial Public Class DataTableCollection
    Friend Sub Remove(ByVal name As String)
        _tables.Remove(name)
    End Sub

    Friend Sub Rename(ByVal oldName As String, ByVal newName As String)
        Dim t As DataTable = _tables(oldName)
        _tables.Remove(oldName)
        _tables.Add(newName, t)
    End Sub
End Class

''' <summary>
''' 表集合：删除和重命名表
''' </summary>
Partial Public Class TableCollection
    Friend Sub Remove(ByVal name As String)
        _tables.Remove(name)
    End Sub

    Friend Sub Rename(ByVal oldName As String, ByVal newName As String)
        Dim t As Table = _tables(oldName)
        _tables.Remove(oldName)
        _tables.Add(newName, t)
    End Sub
End Class
