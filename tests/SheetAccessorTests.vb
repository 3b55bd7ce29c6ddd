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
    Public Sub RadioButtonSheetWritesTheOptionButton()
        Dim radio As New RadioButton
        Dim s = Sheet(Of RadioButtonProperty)(radio)
        s.Checked = True
        s.Appearance = Appearance.Button
        s.TextAlign = ContentAlignment.TopRight
        s.CheckAlign = ContentAlignment.BottomLeft
        s.ImageAlign = ContentAlignment.TopLeft
        s.TextImageRelation = TextImageRelation.ImageBeforeText
        Assert.True(radio.Checked)
        Assert.Equal(Appearance.Button, s.Appearance)
        Assert.Equal(ContentAlignment.TopRight, s.TextAlign)
        Assert.Equal(ContentAlignment.BottomLeft, s.CheckAlign)
        Assert.Equal(ContentAlignment.TopLeft, s.ImageAlign)
        Assert.Equal(TextImageRelation.ImageBeforeText, s.TextImageRelation)
    End Sub

    <Fact>
    Public Sub DropDownBoxSheetWritesTheButtonsAndTyping()
        Dim box As New C1DropDownControl
        Dim s = Sheet(Of DropDownBoxProperty)(box)
        s.ShowDropDownButton = False
        s.ShowUpDownButtons = True
        s.ShowModalButton = True
        s.AllowEditValue = False
        Assert.False(s.ShowDropDownButton)
        Assert.True(s.ShowUpDownButtons)
        Assert.True(s.ShowModalButton)
        Assert.False(box.AllowEditValue)
    End Sub

    <Fact>
    Public Sub PanelSheetWritesScrollingAndBorder()
        Dim panel As New Panel
        Dim s = Sheet(Of PanelProperty)(panel, "_ChildControl")
        s.AutoScroll = True
        s.ExtendSize = New Size(400, 300)
        s.BorderStyle = BorderStyle.FixedSingle
        Assert.True(panel.AutoScroll)
        Assert.Equal(New Size(400, 300), s.ExtendSize)
        Assert.Equal(BorderStyle.FixedSingle, s.BorderStyle)
    End Sub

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
    Public Sub ProgressAndSliderSheetsWriteRangeAndValue()
        Dim bar As New ProgressBar
        Dim p = Sheet(Of ProgressBarProperty)(bar, "pb")
        p.Maximum = 200 : p.Minimum = 10 : p.Value = 150 : p.Style = ProgressBarStyle.Continuous
        Assert.Equal(200, bar.Maximum)
        Assert.Equal(10, bar.Minimum)
        Assert.Equal(150, p.Value)
        Assert.Equal(ProgressBarStyle.Continuous, p.Style)

        Dim track As New TrackBar
        Dim t = Sheet(Of TrackBarProperty)(track, "tb")
        t.Maximum = 50 : t.Minimum = 5 : t.Value = 20
        t.LargeChange = 10 : t.SmallChange = 2 : t.TickFrequency = 5
        t.TickStyle = TickStyle.Both : t.Orientation = Orientation.Vertical
        Assert.Equal(5, track.Minimum)
        Assert.Equal(50, t.Maximum)
        Assert.Equal(20, t.Value)
        Assert.Equal(10, t.LargeChange)
        Assert.Equal(2, t.SmallChange)
        Assert.Equal(5, t.TickFrequency)
        Assert.Equal(TickStyle.Both, t.TickStyle)
        Assert.Equal(Orientation.Vertical, t.Orientation)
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
