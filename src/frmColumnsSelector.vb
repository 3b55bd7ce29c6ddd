''' <summary>
''' Column-picker dialog: callers set Cols (pipe-separated names) before showing it, the checklist
''' pre-ticks matching BaseTable columns, and only Button1 rewrites Cols, returning OK.
''' </summary>
Public Class frmColumnsSelector
    Inherits System.Windows.Forms.Form
    Dim mTable As Table
    Friend Cols As String

    ''' <summary>
    ''' 列出 table 的列；Cols 为用“|”隔开的已选列名。
    ''' </summary>
    Friend Sub New(ByVal table As Table)
        InitializeComponent()
        mTable = table
    End Sub

    Private Sub frmColumnsSelector_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Appending "" turns a Nothing Cols into an empty string, so Split cannot fail.
        Dim selected() As String = (Cols & "").Split("|"c)
        TextBox1.Text = Cols
        For Each c As DataColumn In mTable.BaseTable.Columns
            CheckedListBox1.Items.Add(c.ColumnName, selected.Contains(c.ColumnName))
        Next
    End Sub

    ''' <summary>
    ''' 按列表顺序把勾选的列名用“|”连起来写回 Cols。
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Example: with columns listed A, B, C and C then A ticked, Cols becomes "A|C"; with none
        ' ticked it becomes "".
        Cols = String.Join("|", CheckedListBox1.CheckedItems.Cast(Of String).ToArray)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub


End Class
