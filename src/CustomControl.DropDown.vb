Option Compare Text
Imports C1.Win.C1Input

Partial Public Class CustomComboBox

    ''' <summary>
    ''' 下拉时本控件的列表放在一个 frmListBox 中 (最多显示 MaxDropDownItems 项), 选定文本中的那一项; 选定一项后文本是它, 并引发 SelectedIndexChanged
    ''' </summary>
    Private Sub Me_DropDownOpened(ByVal sender As Object, ByVal e As EventArgs) Handles Me.DropDownOpened
        ' A read-only control opens no list.
        If MyBase.ReadOnly Then Exit Sub
        MultiEditor = New frmListBox
        Dim own As ListBox = MultiEditor.ListBox
        MultiEditor.Controls.Remove(own)
        own.Dispose()
        MultiEditor.ListBox = ListBox
        MultiEditor.Controls.Add(ListBox)
        ' FindStringExact returns -1 when no item matches the text, which leaves nothing selected.
        ListBox.SelectedIndex = ListBox.FindStringExact(Me.Text)
        MultiEditor.Location = PointToScreen(New Point(0, Height))
        ' The width is at least the control's width. The height is the set drop-down height, or
        ' the form's default height when none is set.
        MultiEditor.Size = New Size(Math.Max(Me.Width, Me.mdropDownWidth), If(Me.mdropDownHeight > 0, Me.mdropDownHeight, MultiEditor.Height))
        ' Example: ItemHeight 15, 30 items and at most 8 items give a client height of 15 * 8 + 4
        ' = 124. An empty list still gets room for one row.
        If Me.mdropDownHeight = 0 AndAlso Me.mMaxDropDownItems > 0 Then MultiEditor.ClientSize = New Size(MultiEditor.ClientSize.Width, ListBox.ItemHeight * Math.Max(1, Math.Min(ListBox.Items.Count, Me.mMaxDropDownItems)) + 4)
        Dim result As DialogResult = MultiEditor.ShowDialog(FindForm())
        MultiEditor.Controls.Remove(ListBox)
        MultiEditor.Dispose()
        ' Text and the event change only on OK with an item selected. Cancelling leaves both
        ' untouched.
        If result = DialogResult.OK AndAlso ListBox.SelectedIndex >= 0 Then
            SelectedIndexValue = ListBox.SelectedIndex
            Me.Text = ListBox.GetItemText(ListBox.SelectedItem)
            RaiseEvent SelectedIndexChanged(Me, EventArgs.Empty)
        End If
    End Sub
End Class
