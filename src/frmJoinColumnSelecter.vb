Option Compare Text
''' <summary>
''' Drop-down form that lists linked columns in the tre tree view.
''' </summary>
Public Class frmJoinColumnSelecter

    Public Sub New()
        InitializeComponent()
    End Sub

#Region "获取选中的值"
    ''' <summary>
    ''' False until set, since Boolean fields start False.
    ''' </summary>
    Friend Ready As Boolean

    ''' <summary>
    ''' 选定节点的取值列的值
    ''' </summary>
    Friend Value As Object

    ''' <summary>
    ''' 列出的列：其设置中的数据表、显示列、取值列、过滤条件和排序方式
    ''' </summary>
    Friend Column As ColumnProperties

    ''' <summary>
    ''' 数据表中符合过滤条件的各行按排序方式各为一个节点，显示显示列，记下取值列（只设其一时两者相同）；
    ''' 宽度为下拉宽度，高度为下拉高度（为0时按节点数，最多显示最多显示项目数个）；多列显示时各节点排成宽为每列宽度的各列
    ''' </summary>
    Private Sub frmJoinColumnSelecter_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ' When only one of DisplayMember and ValueMember is set, the same column serves for both
        ' display and value.
        Dim display As String = If(String.IsNullOrEmpty(Column.DisplayMember), Column.ValueMember, Column.DisplayMember)
        Dim valueMember As String = If(String.IsNullOrEmpty(Column.ValueMember), display, Column.ValueMember)
        For Each r As DataRow In GlobalProperties.DataTables(Column.DataSource).BaseTable.Select(Column.DataFilter, Column.DataSort)
            ' The node text is the display value converted to a string, while Tag keeps the raw
            ' value that Pick later copies into Value.
            tre.Nodes.Add(Convert.ToString(r(display))).Tag = r(valueMember)
        Next
        ' The visible item count is capped by MaxDropDownItems when positive and never drops below
        ' 1: 30 nodes with a limit of 8 give 8, and no nodes give 1.
        Dim shown As Integer = Math.Max(1, If(Column.MaxDropDownItems > 0, Math.Min(tre.Nodes.Count, Column.MaxDropDownItems), tre.Nodes.Count))
        ' An explicit DropDownHeight wins; otherwise the height is the item height times the
        ' visible count plus 4, and the width is kept unless DropDownWidth is set.
        ClientSize = New Size(If(Column.DropDownWidth > 0, Column.DropDownWidth, ClientSize.Width), If(Column.DropDownHeight > 0, Column.DropDownHeight, tre.ItemHeight * shown + 4))
        If Not Column.MultiColumn Then Exit Sub
        '多列显示：节点依次排成各列，每列宽为每列宽度
        lst = New ListBox With {.Dock = DockStyle.Fill, .MultiColumn = True, .DisplayMember = "Text", .HorizontalScrollbar = True}
        If Column.ColumnWidth > 0 Then lst.ColumnWidth = Column.ColumnWidth
        ' The ListBox holds the TreeNode objects themselves, shown through their Text, so its
        ' selected item can go straight to Pick.
        lst.Items.AddRange(tre.Nodes.Cast(Of TreeNode).ToArray)
        Controls.Add(lst)
        lst.BringToFront()
        ' Bringing the list to the front and hiding the tree routes clicks and keys to the list's
        ' handlers.
        tre.Visible = False
    End Sub

    '多列显示时列出各节点的列表
    Private WithEvents lst As ListBox

    Private Sub lst_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles lst.DoubleClick
        Pick(CType(lst.SelectedItem, TreeNode))
    End Sub

    Private Sub lst_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lst.KeyDown
        If e.KeyCode = Keys.Enter Then Pick(CType(lst.SelectedItem, TreeNode))
        ' Escape closes without calling Pick, so Ready stays False and Value is left as it was.
        If e.KeyCode = Keys.Escape Then Close()
    End Sub

    Private Sub Pick(ByVal node As TreeNode)
        ' A double-click or Enter with nothing selected passes Nothing and is ignored.
        If node Is Nothing Then Exit Sub
        Value = node.Tag
        ' Ready is set only here, after Value, so a caller can tell a real pick from a close by
        ' Escape.
        Ready = True
        DialogResult = DialogResult.OK
    End Sub

    Private Sub tre_NodeMouseDoubleClick(ByVal sender As Object, ByVal e As TreeNodeMouseClickEventArgs) Handles tre.NodeMouseDoubleClick
        Pick(e.Node)
    End Sub

    ''' <summary>
    ''' Enter 选定当前节点，Esc 放弃
    ''' </summary>
    Private Sub tre_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tre.KeyDown
        If e.KeyCode = Keys.Enter Then Pick(tre.SelectedNode)
        If e.KeyCode = Keys.Escape Then Close()
    End Sub

#End Region
End Class
