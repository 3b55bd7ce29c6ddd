Option Compare Text
Imports System.Collections.Generic
Imports System.Windows.Forms

''' <summary>
''' TreeView subclass keeping its table, selected keys and search strings.
''' 筛选树：按表的 FilterTreeColumns 逐级列出各列的值，选中一个节点即只显示该节点所代表的行。
''' </summary>
Public Class FilterTree
    Inherits TreeView

#Region "内部变量定义"
    Private _TableInfo As Table
    Private _SelectedKeys() As String
    Private _SearchString As List(Of String)
    Private _IsFilterTreeExist As Boolean
#End Region

    ''' <summary>
    ''' Builds the whole tree once, from every row of the table at construction time.
    ''' </summary>
    Friend Sub New(ByVal table As Table)
        _TableInfo = table
        _SearchString = table.TreeColumns(table.FilterTreeColumns)
        ' With no filter columns, the tree holds only the root node "全部".
        _IsFilterTreeExist = _SearchString.Count > 0
        HideSelection = False
        ' The root has no parent and no Tag, so selecting it gives an empty value list and no
        ' column conditions.
        Dim root As TreeNode = Nodes.Add("全部")
        If _IsFilterTreeExist Then AddNodes(root.Nodes, table.BaseTable.Select(), 0)
        root.Expand()
    End Sub

    ''' <summary>
    ''' 第 level 列的各个值（按值排序）各成一个节点，其下是下一列的值；节点的Tag是各级的值
    ''' </summary>
    Private Sub AddNodes(ByVal nodes As TreeNodeCollection, ByVal rows As IEnumerable(Of DataRow), ByVal level As Integer)
        ' level indexes _SearchString, so the recursion depth equals the number of filter columns.
        Dim col As String = _SearchString(level)
        ' Rows are grouped by the raw cell value, and the groups are sorted with CompareValues.
        ' For example, values 3, DBNull and 1 give the node order "(空)", 1, 3.
        For Each g In rows.GroupBy(Function(r) r(col)).OrderBy(Function(x) x.Key, Comparer(Of Object).Create(AddressOf CompareValues))
            Dim node As TreeNode = nodes.Add(If(g.Key Is DBNull.Value, "(空)", Convert.ToString(g.Key)))
            ' Tag keeps the raw value, not the shown text, so DBNull is still DBNull when
            ' filtering.
            node.Tag = g.Key
            ' Only the rows of this group go down a level, so child nodes list values that occur
            ' under the parent's value.
            If level + 1 < _SearchString.Count Then AddNodes(node.Nodes, g, level + 1)
        Next
    End Sub

    ''' <summary>
    ''' DBNull sorts before every other value, and two DBNulls compare equal. Any other pair uses
    ''' Comparer.Default.
    ''' </summary>
    Private Shared Function CompareValues(ByVal a As Object, ByVal b As Object) As Integer
        If a Is DBNull.Value Then Return If(b Is DBNull.Value, 0, -1)
        If b Is DBNull.Value Then Return 1
        Return Comparer.Default.Compare(a, b)
    End Function

    Protected Overrides Sub OnAfterSelect(ByVal e As TreeViewEventArgs)
        MyBase.OnAfterSelect(e)
        Dim values As New List(Of Object)
        Dim node As TreeNode = e.Node
        ' Walks up to the root and prepends each Tag, which gives values in top-down order. A
        ' second-level node under "A" tagged 5 yields {A, 5}.
        Do While node.Parent IsNot Nothing
            values.Insert(0, node.Tag)
            node = node.Parent
        Loop
        _SelectedKeys = values.Select(Function(v) Convert.ToString(v)).ToArray
        ' Take pairs the first N filter columns with the N selected values, position by position.
        _TableInfo.FilterByValues(_SearchString.Take(values.Count).ToList, values)
    End Sub
End Class
