Option Explicit On
Option Infer Off
Option Strict On
''' <summary>
''' Dialog that filters rows of _Table by a typed expression.
''' </summary>
Friend Class frmFilterExpression

    ''' <summary>
    ''' The table whose view receives the filter.
    ''' </summary>
    Private _Table As Table

    ''' <summary>
    ''' 为 table 输入筛选条件；文本框中先填入视图现有的筛选条件，ColumnList 列出表的列
    ''' </summary>
    Friend Sub New(ByVal table As Table)
        InitializeComponent()
        _Table = table
        ' Prefilled with the view's current filter, so reopening the dialog edits the filter
        ' already in force.
        txtExpression.Text = table.View.Filter
        For Each dc As DataColumn In table.BaseTable.Columns
            ColumnList.Items.Add(dc.ColumnName)
        Next
    End Sub

    Private Sub InsertText(ByVal text As String)
        ' SelectedText replaces any selection, or inserts at the caret. Focus then returns to the
        ' box so typing can go on.
        txtExpression.SelectedText = text
        txtExpression.Focus()
    End Sub

    Private Sub Operator_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button3.Click, Button4.Click, Button5.Click, Button6.Click, Button7.Click, Button8.Click, Button9.Click, Button10.Click, Button11.Click, Button12.Click, Button13.Click, Button14.Click, Button15.Click, Button16.Click, Button17.Click, Button18.Click, Button19.Click, Button20.Click, Button21.Click, Button22.Click
        ' The button's caption is the text inserted, padded with a space on each side; a button
        ' captioned > inserts " > ".
        InsertText(" " & CType(sender, Button).Text & " ")
    End Sub

    Private Sub ColumnList_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles ColumnList.DoubleClick
        ' Column names are inserted through Syscmd.Filter.ColumnReference, the same form the other
        ' filter dialogs build their conditions with.
        If ColumnList.SelectedItem IsNot Nothing Then InsertText(Syscmd.Filter.ColumnReference(CStr(ColumnList.SelectedItem)))
    End Sub

    Private Sub FunctionList_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles FunctionList.DoubleClick
        If FunctionList.SelectedItem IsNot Nothing Then InsertText(CStr(FunctionList.SelectedItem))
    End Sub

    Private Sub Button23_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button23.Click
        ' Empties the expression and returns focus to it.
        txtExpression.Clear()
        txtExpression.Focus()
    End Sub

    ''' <summary>
    ''' 在表达式编辑器中编写条件，确定后取回
    ''' </summary>
    Private Sub Button24_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button24.Click
        Using f As New frmExpressionEditor(_Table.BaseTable)
            f.txtExpression.Text = txtExpression.Text
            ' The box takes the edited text only when the editor closes with OK.
            If f.ShowDialog(Me) = DialogResult.OK Then txtExpression.Text = f.txtExpression.Text
        End Using
    End Sub

    ''' <summary>
    ''' 用输入的条件筛选表；条件为空时显示所有行
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        ' The dialog closes with OK only when ApplyFilter returns True; otherwise it stays open
        ' for another try.
        If Syscmd.Filter.ApplyFilter(_Table, txtExpression.Text.Trim()) Then DialogResult = DialogResult.OK
    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button2.Click
        DialogResult = DialogResult.Cancel
    End Sub

End Class
