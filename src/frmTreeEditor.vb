Option Compare Text

''' <summary>
''' 树编辑窗口的基类: 编辑 TreeView1 中的节点 (增加、增加子节点、删除、上移、下移、改文字), 节点可以存为文字
''' </summary>
Public Class frmTreeEditor
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' 编辑中的节点的文字形式
    ''' </summary>
    Friend Property NodesText() As String
        Get
            ' Reads the whole tree as it stands now, through ToText.
            Return ToText(TreeView1.Nodes)
        End Get
        Set(ByVal value As String)
            ' Replaces every node in the view, not just adds to it, since FromText clears the
            ' collection first; ExpandAll then shows the nested levels.
            FromText(value, TreeView1.Nodes)
            TreeView1.ExpandAll()
        End Set
    End Property

    ''' <summary>
    ''' 节点的文字形式: 每行一个节点, 行首的 Tab 个数是它的层次
    ''' </summary>
    Friend Shared Function ToText(ByVal nodes As TreeNodeCollection) As String
        Dim text As New System.Text.StringBuilder
        WriteNodes(nodes, 0, text)
        Return text.ToString
    End Function

    ''' <summary>
    ''' Rebuilds nodes from ToText's format; only Chr(10) separates lines, and empty lines are
    ''' dropped.
    ''' </summary>
    Friend Shared Sub FromText(ByVal value As String, ByVal root As TreeNodeCollection)
        root.Clear()
        ' last(i) is the most recent node added at depth i, i.e. the path from the top to the node
        ' just added.
        Dim last As New List(Of TreeNode)
        For Each line As String In If(value, "").Split(New Char() {Chr(10)}, StringSplitOptions.RemoveEmptyEntries)
            ' The tab count is capped at last.Count, so a line indented too deep hangs under the
            ' deepest open node: for "A" then three tabs and "B", B gets level 1 and becomes A's
            ' child.
            Dim level As Integer = Math.Min(line.Length - line.TrimStart(Chr(9)).Length, last.Count)
            Dim node As TreeNode = If(level = 0, root, last(level - 1).Nodes).Add(line.TrimStart(Chr(9)))
            ' Drops the entries deeper than the new node and pushes it, so the next line can
            ' attach under it.
            last.RemoveRange(level, last.Count - level)
            last.Add(node)
        Next
    End Sub

    ''' <summary>
    ''' Writes depth-first, parents before children, with level tabs before each text; every line,
    ''' including the last, ends with Chr(10).
    ''' </summary>
    Private Shared Sub WriteNodes(ByVal nodes As TreeNodeCollection, ByVal level As Integer, ByVal text As System.Text.StringBuilder)
        For Each node As TreeNode In nodes
            text.Append(New String(Chr(9), level)).Append(node.Text).Append(Chr(10))
            WriteNodes(node.Nodes, level + 1, text)
        Next
    End Sub

    ''' <summary>
    ''' 选择的节点所在的节点集合
    ''' </summary>
    Private Function Siblings(ByVal node As TreeNode) As TreeNodeCollection
        Return If(node.Parent Is Nothing, TreeView1.Nodes, node.Parent.Nodes)
    End Function

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAdd.Click
        Dim node As TreeNode = TreeView1.SelectedNode
        Dim nodes As TreeNodeCollection = If(node Is Nothing, TreeView1.Nodes, Siblings(node))
        ' Inserts after the selected node among its siblings, or at the end of the top level when
        ' none is selected. The default name uses the count of all nodes plus one, so it can
        ' repeat after a delete: with 节点1 to 节点3, deleting 节点2 and adding gives a second 节点3.
        TreeView1.SelectedNode = nodes.Insert(If(node Is Nothing, nodes.Count, node.Index + 1), "节点" & (TreeView1.GetNodeCount(True) + 1))
    End Sub

    Private Sub btnAddChild_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAddChild.Click
        If TreeView1.SelectedNode Is Nothing Then Return
        Dim node As TreeNode = TreeView1.SelectedNode.Nodes.Add("节点" & (TreeView1.GetNodeCount(True) + 1))
        TreeView1.SelectedNode.Expand()
        TreeView1.SelectedNode = node
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDelete.Click
        ' Remove also takes the node's children with it.
        If TreeView1.SelectedNode IsNot Nothing Then TreeView1.SelectedNode.Remove()
    End Sub

    Private Sub btnUp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnUp.Click
        MoveNode(-1)
    End Sub

    Private Sub btnDown_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDown.Click
        MoveNode(1)
    End Sub

    ''' <summary>
    ''' Moves only within the same sibling collection, and does nothing at either end. For [A,B,C]
    ''' and A moved down: index 1, removal leaves [B,C], and insertion at 1 gives [B,A,C].
    ''' </summary>
    Private Sub MoveNode(ByVal offset As Integer)
        Dim node As TreeNode = TreeView1.SelectedNode
        If node Is Nothing Then Return
        Dim nodes As TreeNodeCollection = Siblings(node)
        Dim index As Integer = node.Index + offset
        If index < 0 OrElse index >= nodes.Count Then Return
        node.Remove()
        nodes.Insert(index, node)
        ' Selects the moved node again so that further clicks keep acting on it.
        TreeView1.SelectedNode = node
    End Sub

    Private Sub TreeView1_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles TreeView1.AfterSelect
        ' Setting the box fires txtNodeText_TextChanged, which writes the same text back to the
        ' newly selected node.
        txtNodeText.Text = e.Node.Text
    End Sub

    Private Sub txtNodeText_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtNodeText.TextChanged
        If TreeView1.SelectedNode IsNot Nothing Then TreeView1.SelectedNode.Text = txtNodeText.Text
    End Sub
End Class
