Imports Evvivia

''' <summary>
''' Plain slips mended in place: each test fails when the slip comes back.
''' </summary>
Public Class SlipTests

    <Fact>
    Public Sub CombosBoundToADataViewKeepTheirDisplayAndValueMembers()
        Dim goods As New System.Data.DataTable
        goods.Columns.Add("编号", GetType(Integer))
        goods.Columns.Add("名称", GetType(String))
        goods.Rows.Add(1, "甲") : goods.Rows.Add(2, "乙")

        Dim combo As New CustomComboBox
        ' The members are set before the DataSource here, and the source is a DataView rather than
        ' the table, so the members must survive the binding.
        combo.DisplayMember = "名称" : combo.ValueMember = "编号"
        combo.DataSource = goods.DefaultView
        combo.SelectedValue = 2
        ' GetItemText of the selected row gives the display column, so the value lookup found the
        ' second row.
        Assert.Equal("乙", combo.ListBox.GetItemText(combo.SelectedItem))

        Dim checkedCombo As New CustomCheckedComboBox
        checkedCombo.DisplayMember = "名称" : checkedCombo.ValueMember = "编号"
        checkedCombo.DataSource = goods.DefaultView
        checkedCombo.SelectedValue = 2
        Assert.Equal(1, checkedCombo.SelectedIndex)
    End Sub

    <Fact>
    Public Sub UploadLeavesTheFtpManagerOpen()
        Using frm As New frmFTPDialog(New FTPClient())
            frm.Show()
            ' After Upload the dialog must stay shown with DialogResult None, so the click does
            ' not close the form.
            frm.btnUpload.PerformClick()
            Assert.Equal(DialogResult.None, frm.DialogResult)
            Assert.True(frm.Visible)
        End Using
    End Sub

End Class
