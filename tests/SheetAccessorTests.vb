Imports System.Drawing
Imports System.Reflection
Imports C1.Win.C1Command
Imports C1.Win.C1Input
Imports Evvivia

''' <summary>
''' Control property sheets and the custom controls they configure: a value set through the sheet
''' reaches the control and reads back. Nothing in the program creates a sheet yet, so the holder
''' and the sheet's typed control field are filled by reflection, as the designer would fill them.
''' </summary>
Public Class SheetAccessorTests

    Private Shared Sub SetField(ByVal target As Object, ByVal name As String, ByVal value As Object)
        Dim t = target.GetType()
        Do Until t.GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public) IsNot Nothing
            t = t.BaseType
        Loop
        t.GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).SetValue(target, value)
    End Sub

    ''' <summary>
    ''' A sheet of type T whose holder designs ctl; field, when given, is the sheet's typed control field.
    ''' </summary>
    Private Shared Function Sheet(Of T As {ControlPropertyBase, New})(ByVal ctl As Control, Optional ByVal field As String = Nothing) As T
        Dim holder As New ControlHolder
        SetField(holder, "_ChildControl", ctl)
        Dim s As New T
        SetField(s, "_Holder", holder)
        If field IsNot Nothing Then SetField(s, field, ctl)
        Return s
    End Function

    <Fact>
    Public Sub PictureBoxSheetSizesTheImageInsideThePictureControl()
        Dim picture As New CustomPictureBox
        Dim s = Sheet(Of PictureBoxProperty)(picture, "pb")
        Dim inner = CType(picture.Controls(0), PictureBox)
        Using bmp As New Bitmap(50, 40)
            picture.Image = bmp
            Assert.Same(bmp, inner.Image)
            Assert.Same(bmp, picture.Image)
            s.SizeMode = ImageSizeMode.Zoom
            s.BorderStyle = BorderStyle.Fixed3D
            s.AutoScroll = False
            Assert.Equal(ImageSizeMode.Zoom, s.SizeMode)
            Assert.Equal(PictureBoxSizeMode.Zoom, inner.SizeMode)
            Assert.Equal(DockStyle.Fill, inner.Dock)
            Assert.Equal(BorderStyle.Fixed3D, picture.BorderStyle)
            Assert.False(s.AutoScroll)
        End Using
        picture.ImageFile = "Images\a.png"
        Assert.Equal("Images\a.png", picture.ImageFile)
    End Sub

    <Fact>
    Public Sub TabSheetWritesTheStripAndTheSelectedPage()
        Dim tab As New C1DockingTab
        Dim page As New CustomDockingTabPage
        tab.TabPages.Add(page)
        Dim s = Sheet(Of TabControlProperty)(tab, "tb")
        s.TabPosition = TabAlignment.Bottom
        s.MultiLine = False
        s.ShowTabs = False
        s.Indent = 12
        Assert.Equal(TabAlignment.Bottom, tab.Alignment)
        Assert.False(s.MultiLine)
        Assert.False(s.ShowTabs)
        Assert.Equal(12, s.Indent)
        s.ShowTabs = True
        Assert.True(s.ShowTabs)
        s.TextOfSelectedTab = "第一页"
        s.NameOfSelectedTab = "Page1"
        s.ImageFileOfSelectedTab = "Images\p.png"
        Assert.Equal("第一页", page.Text)
        Assert.Equal("Page1", s.NameOfSelectedTab)
        Assert.Equal("Images\p.png", page.ImageFile)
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
        combo.Items.Clear()
        combo.DataSource = goods
        combo.DisplayMember = "名称" : combo.ValueMember = "编号"
        combo.SelectedValue = 2
        Assert.Equal(2, combo.SelectedValue)
        Assert.Equal(2, combo.ListBox.Items.Count)

        Dim checkedCombo As New CustomCheckedComboBox
        checkedCombo.Items.Add("a") : checkedCombo.Items.Add("b")
        checkedCombo.SelectedIndex = 1
        Assert.Equal(1, checkedCombo.SelectedIndex)
        Assert.Equal("b", checkedCombo.SelectedItem)
        checkedCombo.SelectedItem = "a"
        Assert.Equal(0, checkedCombo.SelectedIndex)
        Dim c2 As New CustomCheckedComboBox
        c2.DataSource = goods
        c2.DisplayMember = "名称" : c2.ValueMember = "编号"
        Assert.Equal(2, c2.Items.Count)
        c2.SelectedValue = 2
        Assert.Equal(1, c2.SelectedIndex)
    End Sub

    <Fact>
    Public Sub LabelAndListReadOnlyTakeEffect()
        Dim label As New CustomColorLabel
        Dim list As New CustomListBox
        label.ReadOnly = BooleanEnum.TrueString
        list.ReadOnly = BooleanEnum.TrueString
        Assert.False(label.Enabled)
        Assert.False(list.Enabled)
        list.ReadOnly = BooleanEnum.FalseString
        Assert.True(list.Enabled)
    End Sub

End Class
