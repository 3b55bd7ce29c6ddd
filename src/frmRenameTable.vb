''' <summary>
''' One form both creates a new empty table and renames the current table, chosen by _IsNew. The
''' caller must set _IsNew before the form loads, and should fill ExistTableNames for the duplicate
''' check. On accept, the name is checked; then either a new table is added through MainForm or the
''' current table is renamed. The caption is then written to both the base table and the displayed
''' table.
''' </summary>
Friend Class frmRenameTable
    ''' <summary>
    ''' This must be set before Load. When True, Load leaves the fields blank and keeps the form's
    ''' default title.
    ''' </summary>
    Friend _IsNew As Boolean
    Private _OldName As String
    ''' <summary>
    ''' This starts as Nothing until the caller assigns it, so readers must allow for Nothing.
    ''' </summary>
    Friend ExistTableNames As List(Of String)

    ''' <summary>
    ''' 重命名时显示当前表的名称和标题
    ''' </summary>
    Private Sub frmRenameTable_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If _IsNew Then Exit Sub
        Dim bt As System.Data.DataTable = GlobalProperties.CurrentTable.BaseTable
        _OldName = bt.TableName
        txtName.Text = _OldName
        ' The caption is read from the base table's extended properties, where btnAccept stores
        ' it.
        txtCaption.Text = CStr(bt.ExtendedProperties("Caption"))
        Text = "重命名表"
    End Sub

    ''' <summary>
    ''' 表名不能为空、不能与已有的表（ExistTableNames）重名，也不能用项目自用表的前缀
    ''' </summary>
    Private Sub btnAccept_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAccept.Click
        Dim name As String = txtName.Text.Trim
        Dim message As String = Nothing
        If name = "" Then
            message = "请输入表名！"
        ElseIf name.StartsWith(ProjectFunction.SystemTablePrefix, StringComparison.OrdinalIgnoreCase) Then
            message = "表名不能以 " & ProjectFunction.SystemTablePrefix & " 开头！"
        ElseIf Not String.Equals(name, _OldName, StringComparison.OrdinalIgnoreCase) AndAlso ExistTableNames IsNot Nothing AndAlso ExistTableNames.Contains(name, StringComparer.OrdinalIgnoreCase) Then
            message = "已经存在名为 " & name & " 的表！"
        End If
        If message IsNot Nothing Then
            MessageBox.Show(Me, message, Text)
            Exit Sub
        End If
        Dim t As Table
        If _IsNew Then
            t = MainForm.Instance.AddTable(New System.Data.DataTable(name))
        Else
            t = GlobalProperties.CurrentTable
            MainForm.Instance.RenameTable(t, name)
        End If
        ' The caption is stored in two places, the base table's extended property and the
        ' displayed table's Caption, and both are kept the same.
        t.BaseTable.ExtendedProperties("Caption") = txtCaption.Text
        t.DataTable.Caption = txtCaption.Text
        Me.DialogResult = DialogResult.OK
    End Sub
End Class
