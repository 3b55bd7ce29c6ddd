Option Compare Text

Partial Public Class frmDropTree

    ''' <summary>
    ''' Pick writes Row's columns in this order; with no source columns, only the first one is used.
    ''' </summary>
    Friend ReceiveColumns As String()
    ''' <summary>
    ''' These are Char fields, so each separator is exactly one character.
    ''' </summary>
    Friend PathSeparator As Char
    Friend ContentSeparator As Char
    ''' <summary>
    ''' When this is True, each value is split on ContentSeparator; otherwise ContentSeparator is
    ''' not used.
    ''' </summary>
    Friend SeparateContent As Boolean
    Friend TreeSourceTable As DataTable
    ''' <summary>
    ''' Column names separated by "|", one tree level per name in the order given.
    ''' </summary>
    Friend TreeBuildCols As String
    Friend TreeSourceCols As String
    Friend TreeFilter As String
    Friend Row As Row
    ''' <summary>
    ''' Pick sets this to True together with DialogResult OK; it stays False if the form closes
    ''' without a pick.
    ''' </summary>
    Friend Ready As Boolean

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' 按目录树列逐级列出目录树表中符合过滤条件的行；分割内容时，一个值按内容分割符分成几个节点
    ''' </summary>
    Private Sub frmDropTree_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ' Setting the separator first makes every FullPath read by Pick use PathSeparator.
        TreeView1.PathSeparator = PathSeparator
        Dim cols() As String = TreeBuildCols.Split("|"c)
        ' Each matching row adds its path, and rows with the same leading values share nodes.
        For Each r As DataRow In TreeSourceTable.BaseTable.Select(TreeFilter)
            AddNodes(TreeView1.Nodes, r, cols, 0)
        Next
    End Sub

    ''' <summary>
    ''' 把行 r 在第 level 级及以下各级的值加入 nodes；节点记下它的第一行
    ''' </summary>
    Private Sub AddNodes(ByVal nodes As TreeNodeCollection, ByVal r As DataRow, ByVal cols() As String, ByVal level As Integer)
        ' The recursion stops after the last tree column.
        If level = cols.Length Then Exit Sub
        Dim text As String = Convert.ToString(r(cols(level)))
        ' With separation on and "," as the separator, the value "A,B" gives two sibling nodes,
        ' and each continues with the next levels.
        For Each value As String In If(SeparateContent, text.Split(ContentSeparator), {text})
            ' An empty piece is skipped together with its recursion, so that row adds nothing
            ' deeper under it.
            If value = "" Then Continue For
            Dim i As Integer = nodes.IndexOfKey(value)
            Dim node As TreeNode = If(i < 0, nodes.Add(value, value), nodes(i))
            ' Only the first row to reach a node sets its Tag, so Pick reads source values from
            ' that row.
            If node.Tag Is Nothing Then node.Tag = r
            AddNodes(node.Nodes, r, cols, level + 1)
        Next
    End Sub

    ''' <summary>
    ''' 选定节点：有数据来源列时，把节点第一行的各来源列依次写入 Row 的各接收列；否则把节点的路径写入第一个接收列
    ''' </summary>
    Private Sub Pick(ByVal node As TreeNode)
        If node Is Nothing Then Exit Sub
        If String.IsNullOrEmpty(TreeSourceCols) Then
            ' With "/" as the separator, a node B under A writes "A/B".
            Row(ReceiveColumns(0)) = node.FullPath
        Else
            Dim sourceCols() As String = TreeSourceCols.Split("|"c)
            ' Columns are paired by position and the shorter list sets the count. For example,
            ' three source columns and two receiving columns write two values.
            For i As Integer = 0 To Math.Min(sourceCols.Length, ReceiveColumns.Length) - 1
                Row(ReceiveColumns(i)) = CType(node.Tag, DataRow)(sourceCols(i))
            Next
        End If
        Ready = True
        ' Setting DialogResult closes the modal dialog and returns OK to the caller.
        DialogResult = DialogResult.OK
    End Sub

    Private Sub TreeView1_NodeMouseDoubleClick(ByVal sender As Object, ByVal e As TreeNodeMouseClickEventArgs) Handles TreeView1.NodeMouseDoubleClick
        Pick(e.Node)
    End Sub

    ''' <summary>
    ''' Enter 选定当前节点，Esc 放弃
    ''' </summary>
    Private Sub TreeView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TreeView1.KeyDown
        If e.KeyCode = Keys.Enter Then Pick(TreeView1.SelectedNode)
        ' Esc closes the form without changing Row, so Ready stays False.
        If e.KeyCode = Keys.Escape Then Close()
    End Sub

End Class
