''' <summary>
''' Lets the user show hidden grid columns again. The constructor lists each hidden column's header
''' text, two buttons check or clear every entry, and OK makes visible each grid column whose header
''' text is checked.
''' </summary>
Friend Class frmUnHideCol

    Private CurrentTable As Table

    ''' <summary>
    ''' Closing a modal form without a DialogResult makes ShowDialog return Cancel.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' 列出 table 在表格中隐藏的列，勾选的列确定后重新显示
    ''' </summary>
    Friend Sub New(ByVal table As Table)
        InitializeComponent()
        CurrentTable = table
        For Each column As DataGridViewColumn In table.Grid.Columns
            ' Columns are identified only by header text, both here and when they are shown again.
            If Not column.Visible Then CheckedListBox1.Items.Add(column.HeaderText)
        Next
    End Sub

    Private Sub Button3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button3.Click
        For i As Integer = 0 To CheckedListBox1.Items.Count - 1
            CheckedListBox1.SetItemChecked(i, True)
        Next
    End Sub

    Private Sub Button4_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button4.Click
        For i As Integer = 0 To CheckedListBox1.Items.Count - 1
            CheckedListBox1.SetItemChecked(i, False)
        Next
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        For Each column As DataGridViewColumn In CurrentTable.Grid.Columns
            ' Every column sharing a checked header text is made visible; columns that are already
            ' visible are unchanged.
            If CheckedListBox1.CheckedItems.Contains(column.HeaderText) Then column.Visible = True
        Next
        DialogResult = DialogResult.OK
    End Sub
End Class
