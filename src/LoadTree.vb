Option Compare Text
Imports C1.Win.C1FlexGrid
Imports Evvivia.Data.Details

''' <summary>
''' 加载树：按表的 LoadTreeColumns 列出各列值的组合，每页 LoadTreePageRows 个（0为全部），
''' 选中一个节点即只显示该节点所代表的行。
''' </summary>
Public Class LoadTree

    Private CurTable As Table
    ''' <summary>
    ''' Cols is Nothing until a list is assigned; the control does not create one.
    ''' </summary>
    Private Cols As List(Of String)
    Private Dt As System.Data.DataTable
    Private PageIndex As Integer
    Private PageCount As Integer

    Friend Sub New(ByVal table As Table)
        InitializeComponent()
        CurTable = table
        Cols = table.TreeColumns(table.LoadTreeColumns)
        If Cols.Count > 0 Then
            ' Sorting the view by every tree column before taking distinct rows means each
            ' distinct combination comes out ordered column by column, so sibling nodes appear in
            ' sorted order. Each column name is passed through Syscmd.Filter.ColumnReference.
            Dim view As New DataView(table.BaseTable) With {.Sort = String.Join(",", Cols.Select(Function(c) Syscmd.Filter.ColumnReference(c)))}
            Dt = view.ToTable(True, Cols.ToArray)
        Else
            Dt = New System.Data.DataTable
        End If
        ' With a page size of 0 there is one page. Otherwise the page count is rounded up and is
        ' at least 1. For example, 25 combinations at 10 per page gives Ceiling(2.5) = 3 pages,
        ' and 0 combinations still gives 1.
        PageCount = If(table.LoadTreePageRows > 0, Math.Max(1, CInt(Math.Ceiling(Dt.Rows.Count / table.LoadTreePageRows))), 1)
        ShowPage(0)
    End Sub

    ''' <summary>
    ''' 显示第 index 页（从0起）的各个组合
    ''' </summary>
    Private Sub ShowPage(ByVal index As Integer)
        ' Clamps the request, so Next on the last page and Prev on the first page simply redraw
        ' the same page.
        PageIndex = Math.Max(0, Math.Min(index, PageCount - 1))
        ' A page size of 0 means one page holding every combination. Max keeps the size at least 1
        ' when Dt is empty.
        Dim size As Integer = If(CurTable.LoadTreePageRows > 0, CurTable.LoadTreePageRows, Math.Max(Dt.Rows.Count, 1))
        tr.BeginUpdate()
        tr.Nodes.Clear()
        Dim root As TreeNode = tr.Nodes.Add("全部")
        ' Page 2 (index 1) with size 10 takes combinations 10 to 19.
        For Each r As DataRow In Dt.Rows.Cast(Of DataRow).Skip(PageIndex * size).Take(size)
            Dim nodes As TreeNodeCollection = root.Nodes
            For i As Integer = 0 To Cols.Count - 1
                ' Column i of Dt matches Cols(i) because ToTable was given Cols in the same order.
                Dim text As String = If(r.IsNull(i), "(空)", Convert.ToString(r(i)))
                ' Under Option Compare Text this match ignores case, so "abc" and "ABC" at the
                ' same depth share one node.
                Dim node As TreeNode = nodes.Cast(Of TreeNode).FirstOrDefault(Function(n) n.Text = text)
                If node Is Nothing Then
                    node = nodes.Add(text)
                    ' Tag keeps the raw value, including DBNull for "(空)", so the filter compares
                    ' real values rather than display text.
                    node.Tag = r(i)
                End If
                nodes = node.Nodes
            Next
        Next
        root.Expand()
        tr.EndUpdate()
        TextBox1.Text = (PageIndex + 1) & "/" & PageCount
    End Sub

    Private Sub tr_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles tr.AfterSelect
        Dim values As New List(Of Object)
        Dim node As TreeNode = e.Node
        ' The walk stops below the "全部" root. Selecting the root therefore yields an empty list.
        Do While node.Parent IsNot Nothing
            values.Insert(0, node.Tag)
            node = node.Parent
        Loop
        EventCode.RaiseTable("BeforeLoad", CurTable, New TableEventArgs(CurTable))
        ' The path values are in depth order, so each value pairs with the tree column at that
        ' depth.
        CurTable.FilterByValues(Cols.Take(values.Count).ToList, values)
        EventCode.RaiseTable("AfterLoad", CurTable, New TableEventArgs(CurTable))
    End Sub

    Private Sub btnFirst_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFirst.Click
        ShowPage(0)
    End Sub

    Private Sub btnPrev_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPrev.Click
        ShowPage(PageIndex - 1)
    End Sub

    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNext.Click
        ShowPage(PageIndex + 1)
    End Sub

    Private Sub btnLast_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnLast.Click
        ShowPage(PageCount - 1)
    End Sub
End Class
