Option Explicit On
Option Infer Off
Option Strict On
''' <summary>
''' Dialog that filters _Col of _Table by the values checked in the list.
''' </summary>
Friend Class frmFilterSelect

    Private _Table As Table
    Private _Col As Col

    ''' <summary>
    ''' 列出 table 的列 col 中的各个值（空值列为空文字），勾选要保留的值
    ''' </summary>
    Friend Sub New(ByVal table As Table, ByVal col As Col)
        InitializeComponent()
        _Table = table
        _Col = col
        For Each row As DataRow In table.BaseTable.Rows
            ' Deleted rows are skipped, since reading a field of a deleted row throws.
            If row.RowState = DataRowState.Deleted Then Continue For
            ' DBNull becomes the empty string, so null values appear as one blank entry.
            Dim value As String = Convert.ToString(row(col.Name))
            ' Items.Contains keeps each text once, in the order of its first appearance.
            If Not CheckedListBox1.Items.Contains(value) Then CheckedListBox1.Items.Add(value)
        Next
    End Sub

    ''' <summary>
    ''' 列 colName 的值在 values 之中的筛选条件，空值按空文字比较；没有值时所有行都被筛掉
    ''' </summary>
    Friend Shared Function BuildFilter(ByVal colName As String, ByVal values As IEnumerable(Of String)) As String
        Dim items As New List(Of String)
        For Each value As String In values
            ' Single quotes are doubled so each value stays a valid string literal.
            items.Add("'" & value.Replace("'", "''") & "'")
        Next
        ' 1 = 0 is false for every row.
        If items.Count = 0 Then Return "1 = 0"
        ' Checking "a" and the blank entry builds IsNull(Convert(col, 'System.String'), '') IN
        ' ('a', ''), which keeps the null rows too.
        Return "IsNull(Convert(" & Syscmd.Filter.ColumnReference(colName) & ", 'System.String'), '') IN (" & String.Join(", ", items) & ")"
    End Function

    Private Sub CheckBox1_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CheckBox1.CheckedChanged
        ' The check box sets every item to its own checked state.
        For i As Integer = 0 To CheckedListBox1.Items.Count - 1
            CheckedListBox1.SetItemChecked(i, CheckBox1.Checked)
        Next
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        ' Closes with OK only when ApplyFilter accepts the condition.
        If Syscmd.Filter.ApplyFilter(_Table, BuildFilter(_Col.Name, CheckedListBox1.CheckedItems.Cast(Of String)())) Then
            DialogResult = DialogResult.OK
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button2.Click
        DialogResult = DialogResult.Cancel
    End Sub

End Class
