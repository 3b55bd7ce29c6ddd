Imports System.Windows.Forms

Partial Public Class frmUserFunctions
    ''' <summary>
    ''' A view of the functions table sorted by Name. SelectFunction relies on this sort when it
    ''' calls Find.
    ''' </summary>
    Dim dv As DataView

    ''' <summary>
    ''' 列出 GlobalProperties.Functions 中的自定义函数，右边显示所选函数的代码
    ''' </summary>
    Private Sub frmUserFunctions_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The empty filter with CurrentRows means rows marked deleted by btnDelete drop out of the
        ' list.
        dv = New DataView(GlobalProperties.Functions.Table, "", "Name", DataViewRowState.CurrentRows)
        ListBox1.DataSource = dv
        ListBox1.DisplayMember = "Name"
        ' OnPropertyChanged writes every edit into the Code column at once. The null value ""
        ' shows a DBNull code as empty text.
        RichTextBox1.DataBindings.Add("Text", dv, "Code", False, DataSourceUpdateMode.OnPropertyChanged, "")
    End Sub

    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        ' Any change of selection locks the code again, so editing needs btnEdit first.
        RichTextBox1.ReadOnly = True
    End Sub

    ''' <summary>
    ''' 输入一个未被占用的函数名称；取消或名称为空时返回空字符串
    ''' </summary>
    Private Function AskName(ByVal title As String, ByVal name As String) As String
        ' InputBox returns "" on cancel, so after Trim a cancel counts as no name.
        name = InputBox("请输入函数名称：", title, name).Trim
        ' Quotes are doubled for the filter expression, so a'b is searched as 'a''b'.
        If name <> "" AndAlso GlobalProperties.Functions.Table.Select("Name = '" & name.Replace("'", "''") & "'").Length > 0 Then
            MessageBox.Show(Me, "已经存在名为" & name & "的函数。", Text)
            Return ""
        End If
        Return name
    End Function

    ''' <summary>
    ''' 按排序后的新次序重列函数，并选中名为 name 的函数
    ''' </summary>
    Private Sub SelectFunction(ByVal name As String)
        ' Refresh makes the bound list redisplay the view in its current sorted order.
        CType(BindingContext(dv), CurrencyManager).Refresh()
        ' Find searches the Name sort key and returns -1 when the name is missing, which clears
        ' the selection.
        ListBox1.SelectedIndex = dv.Find(name)
    End Sub

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim name As String = AskName("增加函数", "")
        If name = "" Then Return
        ' The values fill the table's first two columns in order: the name, then an empty code.
        GlobalProperties.Functions.Table.Rows.Add(name, "")
        SelectFunction(name)
        ' Opens the new, empty function for editing straight away.
        btnEdit.PerformClick()
    End Sub

    ''' <summary>
    ''' 在右边编辑所选函数的代码
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        If ListBox1.SelectedIndex < 0 Then Return
        RichTextBox1.ReadOnly = False
        RichTextBox1.Focus()
    End Sub

    Private Sub btnRename_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRename.Click
        If ListBox1.SelectedIndex < 0 Then Return
        Dim row As DataRowView = CType(ListBox1.SelectedItem, DataRowView)
        Dim name As String = AskName("重命名函数", CStr(row("Name")))
        If name = "" Then Return
        row("Name") = name
        ' EndEdit commits the new name so the view re-sorts before SelectFunction looks it up.
        row.EndEdit()
        SelectFunction(name)
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' Delete only marks the row as deleted. The CurrentRows view then hides it.
        If ListBox1.SelectedIndex >= 0 Then CType(ListBox1.SelectedItem, DataRowView).Delete()
    End Sub

End Class
