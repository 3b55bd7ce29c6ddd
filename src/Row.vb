Option Compare Text

''' <summary>
''' 数据表控件中的一行
''' </summary>
Public Class Row
    ''' <summary>
    ''' The owning table control is stored with the row. Rows are only ever made inside the
    ''' assembly, for example by RowCollection and RunAttachEvents.
    ''' </summary>
    Private _table As Table
    Private _dataRow As System.Data.DataRow

    Friend Sub New(ByVal table As Table, ByVal dataRow As System.Data.DataRow)
        _table = table
        _dataRow = dataRow
    End Sub

    ''' <summary>
    ''' 本行所基于的DataRow
    ''' </summary>
    Public ReadOnly Property DataRow() As System.Data.DataRow
        Get
            Return _dataRow
        End Get
    End Property

    ''' <summary>
    ''' 指定列的值；空值读作Nothing，赋Nothing写入空值
    ''' </summary>
    Default Public Property Item(ByVal name As String) As Object
        Get
            ' Reads go through DataRow's string indexer, so an unknown column name throws rather
            ' than giving Nothing. A DBNull cell comes back as Nothing, so script code can test it
            ' with Is Nothing.
            If IsDBNull(_dataRow(name)) Then Return Nothing
            Return _dataRow(name)
        End Get
        Set(ByVal value As Object)
            ' DBNull is stored only when value is Nothing; an empty string or zero is stored as
            ' given, and the column converts it.
            _dataRow(name) = If(value, DBNull.Value)
        End Set
    End Property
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

    ''' <summary>
    ''' Rows come in the view's current sort and filter order, and each pass wraps every DataRow in
    ''' a new Row. With no view the sequence is empty.
    ''' </summary>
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
