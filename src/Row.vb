Option Compare Text

''' <summary>
''' 数据表控件中的一行
''' </summary>
Public Class Row
    Private _table As Table
    Private _dataRow As System.Data.DataRow

    Friend Sub New(ByVal table As Table, ByVal dataRow As System.Data.DataRow)
        _table = table
        _dataRow = dataRow
    End Sub
End Class

''' <summary>
''' 行集合，按视图中的顺序列出数据表控件的行
''' </summary>
Public Class RowCollection
    Implements IEnumerable(Of Row)

    Private _table As Table

    Friend Sub New(ByVal table As Table)
        _table = table
    End Sub

    Public Iterator Function GetEnumerator() As IEnumerator(Of Row) Implements IEnumerable(Of Row).GetEnumerator
        If _table.View Is Nothing Then Return
        For Each drv As DataRowView In _table.View
            Yield New Row(_table, drv.Row)
        Next
    End Function

    Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
        Return GetEnumerator()
    End Function
End Class
