Imports Evvivia

''' <summary>
''' Control property sheets and the custom controls they configure: a value set through the sheet
''' that the design window binds to a control it inserts reaches the control and reads back.
''' </summary>
<Collection("GlobalProperties")>
Public Class SheetAccessorTests

    <Fact>
    Public Sub PictureAndTabSheetsOfTheDesignWindowWriteTheirControls()
        Using w As New frmChild
            w.Show()
            Dim picture = w.InsertControl(ControlTypeEnum.PictureBox)
            Dim ps = CType(w.SheetOf(picture), PictureBoxProperty)
            ' The inserted picture's ChildControl is a Panel whose first child is the PictureBox;
            ' the sheet writes to both.
            Dim inner = CType(picture.ChildControl.Controls(0), PictureBox)
            ' The sheet's ImageSizeMode maps onto PictureBoxSizeMode, and the border is set on the
            ' Panel while the image fills it.
            ps.SizeMode = ImageSizeMode.Zoom
            ps.BorderStyle = BorderStyle.Fixed3D
            Assert.Equal(ImageSizeMode.Zoom, ps.SizeMode)
            Assert.Equal(PictureBoxSizeMode.Zoom, inner.SizeMode)
            Assert.Equal(DockStyle.Fill, inner.Dock)
            Assert.Equal(BorderStyle.Fixed3D, CType(picture.ChildControl, Panel).BorderStyle)

            Dim holder = w.InsertControl(ControlTypeEnum.TabControl)
            Dim tab = CType(holder.ChildControl, TabControl)
            Dim ts = CType(w.SheetOf(holder), TabControlProperty)
            ts.TabPosition = TabAlignment.Bottom
            ts.MultiLine = True
            ts.ShowTabs = False
            Assert.Equal(TabAlignment.Bottom, tab.Alignment)
            Assert.True(tab.Multiline)
            ' ShowTabs is read back after each write, both False and True.
            Assert.False(ts.ShowTabs)
            ts.ShowTabs = True
            Assert.True(ts.ShowTabs)
            ' Adding a page makes it the selected tab, since the selected-tab properties below
            ' land on TabPages(1).
            w.btnAddPage.PerformClick()
            ts.NameOfSelectedTab = "Page9"
            ts.ImageFileOfSelectedTab = "Images\p.png"
            Assert.Equal("Page9", tab.TabPages(1).Name)
            ' The added page is a CustomDockingTabPage and keeps the image path exactly as given.
            Assert.Equal("Images\p.png", CType(tab.TabPages(1), CustomDockingTabPage).ImageFile)
        End Using
    End Sub

    <Fact>
    Public Sub ComboBoxesForwardListAndSelectionToTheirInnerList()
        Dim goods As New System.Data.DataTable
        goods.Columns.Add("编号", GetType(Integer))
        goods.Columns.Add("名称", GetType(String))
        goods.Rows.Add(1, "甲") : goods.Rows.Add(2, "乙")

        Dim combo As New CustomComboBox
        combo.Items.Add("x") : combo.Items.Add("y")
        combo.SelectedItem = "y"
        Assert.Equal("y", combo.SelectedItem)
        ' The items are cleared before binding, so only the two bound rows remain in the inner
        ' list.
        combo.Items.Clear()
        combo.DataSource = goods
        combo.DisplayMember = "名称" : combo.ValueMember = "编号"
        ' SelectedValue is matched against the ValueMember column, so 2 selects the second row.
        combo.SelectedValue = 2
        Assert.Equal(2, combo.SelectedValue)
        Assert.Equal(2, combo.ListBox.Items.Count)

        Dim checkedCombo As New CustomCheckedComboBox
        checkedCombo.Items.Add("a") : checkedCombo.Items.Add("b")
        ' On the checked combo, index and item stay in step in both directions: setting one
        ' updates the other.
        checkedCombo.SelectedIndex = 1
        Assert.Equal(1, checkedCombo.SelectedIndex)
        Assert.Equal("b", checkedCombo.SelectedItem)
        checkedCombo.SelectedItem = "a"
        Assert.Equal(0, checkedCombo.SelectedIndex)
        Dim c2 As New CustomCheckedComboBox
        c2.DataSource = goods
        c2.DisplayMember = "名称" : c2.ValueMember = "编号"
        Assert.Equal(2, c2.Items.Count)
        ' Value 2 belongs to the second bound row, so the selected index becomes 1.
        c2.SelectedValue = 2
        Assert.Equal(1, c2.SelectedIndex)
    End Sub

    <Fact>
    Public Sub LabelAndListReadOnlyTakeEffect()
        Dim label As New CustomColorLabel
        Dim list As New CustomListBox
        ' ReadOnly takes a BooleanEnum, not a Boolean; TrueString disables the control and
        ' FalseString enables it again.
        label.ReadOnly = BooleanEnum.TrueString
        list.ReadOnly = BooleanEnum.TrueString
        Assert.False(label.Enabled)
        Assert.False(list.Enabled)
        list.ReadOnly = BooleanEnum.FalseString
        Assert.True(list.Enabled)
    End Sub

End Class
