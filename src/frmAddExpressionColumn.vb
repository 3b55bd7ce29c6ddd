Option Compare Text
Friend Class frmAddExpressionColumn
    Private OldName As String
    Private OldCaption As String
    ''' <summary>
    ''' EditColumn defaults to False; OldName and OldCaption stay Nothing until assigned.
    ''' </summary>
    Private EditColumn As Boolean = False

    Private Sub frmAddExpressionColumn_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        cmbDataType.SelectedIndex = 0
    End Sub

    Private Sub cmbDataType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDataType.SelectedIndexChanged
        ' Uses frmAddDataColumn.DataTypes, so this form's cmbDataType must list the types in the
        ' same order as that array.
        Length.Enabled = frmAddDataColumn.DataTypes(cmbDataType.SelectedIndex) = ColumnDataTypeEnum.String
    End Sub

    ''' <summary>
    ''' 在表达式编辑器中编写表达式
    ''' </summary>
    Private Sub ExpressionEditor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExpressionEditor.Click
        ' The editor works over the current table's BaseTable and is disposed by Using once it
        ' closes.
        Using f As New frmExpressionEditor(GlobalProperties.CurrentTable.BaseTable)
            f.txtExpression.Text = txtExpression.Text
            f.ColumnType = frmAddDataColumn.GetSystemType(frmAddDataColumn.DataTypes(cmbDataType.SelectedIndex))
            ' The expression is copied back only on OK; Cancel keeps the text already in the box.
            If f.ShowDialog(Me) = DialogResult.OK Then txtExpression.Text = f.txtExpression.Text
        End Using
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim column As New DataColumn(txtName.Text.Trim, frmAddDataColumn.GetSystemType(frmAddDataColumn.DataTypes(cmbDataType.SelectedIndex)))
        If Length.Enabled Then column.MaxLength = CInt(Length.Value)
        If txtCaption.Text <> "" Then column.Caption = txtCaption.Text
        Try
            ' Setting Expression before the column joins a table already rejects malformed text,
            ' and the Catch shows the message and keeps the dialog open; errors raised later are
            ' reported by AddColumn.
            column.Expression = txtExpression.Text
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, Text)
            Return
        End Try
        If frmAddDataColumn.AddColumn(Me, column) Then Me.DialogResult = DialogResult.OK
    End Sub
End Class
