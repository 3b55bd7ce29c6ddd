Imports Evvivia

''' <summary>
''' The custom controls: read-only state through CreaterFunctions.SetReadOnly and the
''' SetReadOnlyInterFace implementers, and the values the data-bound controls carry.
''' </summary>
Public Class ControlJobTests

    ''' <summary>
    ''' A text box becomes ReadOnly but stays Enabled, while any other control is disabled instead.
    ''' BooleanEnum.Default counts as not read-only.
    ''' </summary>
    <Fact>
    Public Sub SetReadOnlyLocksInputBoxesAndDisablesOtherControls()
        Dim box As New TextBox, button As New Button
        CreaterFunctions.SetReadOnly(box, BooleanEnum.TrueString)
        CreaterFunctions.SetReadOnly(button, BooleanEnum.TrueString)
        Assert.True(box.ReadOnly)
        Assert.True(box.Enabled)
        Assert.False(button.Enabled)
        CreaterFunctions.SetReadOnly(box, BooleanEnum.Default)
        CreaterFunctions.SetReadOnly(button, BooleanEnum.FalseString)
        Assert.False(box.ReadOnly)
        Assert.True(button.Enabled)
    End Sub

    <Fact>
    Public Sub EveryReadOnlyControlAppliesItsSettingThroughTheInterface()
        ' Each of these six is cast to TextBoxBase below, so each must derive from it.
        ' SetReadOnlyProperty copies the ReadOnly setting onto the base ReadOnly flag.
        Dim inputs As SetReadOnlyInterFace() = {New CustomTextBox, New CustomDropDownBox, New CustomDateTimePicker,
            New CustomNumericComboBox, New CustomComboBox, New CustomCheckedComboBox}
        For Each c In inputs
            c.ReadOnly = BooleanEnum.TrueString
            c.SetReadOnlyProperty()
            Assert.True(CType(c, TextBoxBase).ReadOnly, c.GetType.Name)
            c.ReadOnly = BooleanEnum.FalseString
            c.SetReadOnlyProperty()
            Assert.False(CType(c, TextBoxBase).ReadOnly, c.GetType.Name)
        Next
        ' On the check controls, read-only shows as AutoCheck being False, read late-bound through
        ' CallByName.
        Dim checks As SetReadOnlyInterFace() = {New CustomCheckBox, New CustomRadioButton}
        For Each c In checks
            c.ReadOnly = BooleanEnum.TrueString
            c.SetReadOnlyProperty()
            Assert.False(CBool(CallByName(c, "AutoCheck", CallType.Get)), c.GetType.Name)
        Next
        ' Setting ReadOnly in the initializer applies at once, with no SetReadOnlyProperty call.
        Dim radio As New CustomRadioButton With {.ReadOnly = BooleanEnum.TrueString}
        Assert.False(radio.AutoCheck)
    End Sub

    <Fact>
    Public Sub CheckedAndValueReachTheControlsOwnState()
        ' Each value is read both through the base control type and through the custom type, so a
        ' value set on the custom member must reach the base control's own state.
        Dim check As New CustomCheckBox
        check.Checked = True
        Assert.True(CType(check, CheckBox).Checked)
        Assert.Equal(True, check.Checked)
        Dim radio As New CustomRadioButton
        radio.Checked = True
        Assert.True(CType(radio, RadioButton).Checked)
        Assert.Equal(True, radio.Checked)

        Dim bar As New CustomProgressBar
        bar.Value = 40
        Assert.Equal(40, CType(bar, ProgressBar).Value)
        Assert.Equal(40, bar.Value)
        Dim track As New CustomTrackBar
        track.Value = 7
        Assert.Equal(7, CType(track, TrackBar).Value)
        Assert.Equal(7, track.Value)

        Dim goods As New System.Data.DataTable
        goods.Columns.Add("编号", GetType(Integer))
        goods.Columns.Add("名称", GetType(String))
        goods.Rows.Add(1, "甲") : goods.Rows.Add(2, "乙")
        ' The list fills from its DataSource only once it sits on a shown form. Setting Value to 2
        ' then selects the row whose ValueMember is 2, which is index 1.
        Using frm As New Form
            Dim list As New CustomListBox With {.DataSource = goods, .DisplayMember = "名称", .ValueMember = "编号"}
            frm.Controls.Add(list)
            frm.Show()
            list.Value = 2
            Assert.Equal(1, list.SelectedIndex)
            Assert.Equal(2, list.Value)
        End Using
    End Sub

End Class
