''' <summary>
''' Lets the user choose and order the columns of a DataTable, with Fields carrying the choice in
''' and out as names joined by "|". The caller sets Fields before the form loads. Load places those
''' names that exist in the table on the right, in their given order, and every other column on the
''' left. Buttons or double-clicks move the selected name across, up and down reorder the right
''' list, and OK joins that list back into Fields.
''' </summary>
Public Class frmSelectField
    Private FieldTable As System.Data.DataTable
    Friend Fields As String

    ''' <summary>
    ''' 从 table 的列中选择，Fields 为用“|”隔开的已选列名
    ''' </summary>
    Friend Sub New(ByVal table As System.Data.DataTable)
        InitializeComponent()
        FieldTable = table
    End Sub

    ''' <summary>
    ''' 左边是可选的列，右边是已选的列（按所选顺序）
    ''' </summary>
    Private Sub frmSelectField_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Appending "" turns a Nothing Fields into an empty string, and empty entries are dropped,
        ' so "A||B" yields A and B.
        For Each name As String In (Fields & "").Split({"|"c}, StringSplitOptions.RemoveEmptyEntries)
            If FieldTable.Columns.Contains(name) Then ListBox2.Items.Add(FieldTable.Columns(name).ColumnName)
        Next
        For Each c As DataColumn In FieldTable.Columns
            ' The right list stores the table's own ColumnName spelling, so this exact string
            ' match keeps chosen columns off the left list.
            If Not ListBox2.Items.Contains(c.ColumnName) Then ListBox1.Items.Add(c.ColumnName)
        Next
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click, ListBox1.DoubleClick
        MoveItem(ListBox1, ListBox2)
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click, ListBox2.DoubleClick
        MoveItem(ListBox2, ListBox1)
    End Sub

    Private Shared Sub MoveItem(ByVal source As ListBox, ByVal target As ListBox)
        If source.SelectedItem Is Nothing Then Exit Sub
        target.Items.Add(source.SelectedItem)
        source.Items.Remove(source.SelectedItem)
    End Sub

    Private Sub btnUP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUP.Click
        ' With nothing selected SelectedIndex is -1, and on the first item the target is -1; Swap
        ' ignores both cases.
        Swap(ListBox2.SelectedIndex, ListBox2.SelectedIndex - 1)
    End Sub

    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown.Click
        Swap(ListBox2.SelectedIndex, ListBox2.SelectedIndex + 1)
    End Sub

    ''' <summary>
    ''' 已选列中第 i 项移到第 j 项的位置
    ''' </summary>
    Private Sub Swap(ByVal i As Integer, ByVal j As Integer)
        If i < 0 OrElse j < 0 OrElse j >= ListBox2.Items.Count Then Exit Sub
        Dim item As Object = ListBox2.Items(i)
        ListBox2.Items.RemoveAt(i)
        ListBox2.Items.Insert(j, item)
        ' Reselecting the moved item lets repeated clicks keep moving it.
        ListBox2.SelectedIndex = j
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Fields = String.Join("|", ListBox2.Items.Cast(Of String))
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Setting DialogResult closes a modal dialog, and ShowDialog returns Cancel.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
End Class
