Option Compare Text
Imports C1.Win.C1Input

Partial Public Class CustomComboBox

    ''' <summary>
    ''' 下拉时在 frmListBox 中列出项目, 选定文本中的那一项; 选定一项后文本是它, 并引发 SelectedIndexChanged
    ''' </summary>
    Private Sub Me_DropDownOpened(ByVal sender As Object, ByVal e As EventArgs) Handles Me.DropDownOpened
        If MyBase.ReadOnly Then Exit Sub
        ListBox.SelectedIndex = ListBox.FindStringExact(Me.Text)
        MultiEditor.Location = PointToScreen(New Point(0, Height))
        MultiEditor.Size = New Size(Math.Max(Me.Width, Me.mdropDownWidth), If(Me.mdropDownHeight > 0, Me.mdropDownHeight, MultiEditor.Height))
        If MultiEditor.ShowDialog(FindForm()) = DialogResult.OK AndAlso ListBox.SelectedIndex >= 0 Then
            SelectedIndexValue = ListBox.SelectedIndex
            Me.Text = ListBox.GetItemText(ListBox.SelectedItem)
            RaiseEvent SelectedIndexChanged(Me, EventArgs.Empty)
        End If
    End Sub
End Class
