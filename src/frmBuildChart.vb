' Lets the user build a chart on MainForm.Chart from the current table's columns. Load copies the
' chart's header and footer lines into text boxes, fills the fit-type and chart-type combos from
' their enums, and lists the table's columns for the X, Y and Y2 axes. Checking a Y or Y2 column
' adds a text box tagged with the column ID, and its text becomes that series' label. BuildSeries
' then rebuilds both chart groups from those boxes whenever the X column, a check state or a box's
' focus changes. Option Compare Text makes the tag-to-ID string comparisons below
' case-insensitive.
Option Compare Text

Imports System.Drawing.Printing

Imports C1.Win.C1Chart

Public Class frmBuildChart
    ''' <summary>
    ''' Set once in Load from GlobalProperties.CurrentTable; every later handler reads it, so none
    ''' of them work before Load has run.
    ''' </summary>
    Private CurrentTable As Table

    ''' <summary>
    ''' Holds the dictionary of the first root-table tag that has any entries; if no tag has
    ''' entries, it holds the last tag's dictionary, or Nothing when there are no tags.
    ''' </summary>
    Private AssociateTableNames As Dictionary(Of String, String)

    Private Sub frmBuildChart_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Moves GroupBox5 and GroupBox7 onto GroupBox4's position, so all three boxes occupy the
        ' same spot on the form.
        Me.GroupBox5.Top = Me.GroupBox4.Top
        Me.GroupBox5.Left = Me.GroupBox4.Left
        Me.GroupBox7.Top = Me.GroupBox4.Top
        Me.GroupBox7.Left = Me.GroupBox4.Left

        Dim Item As ChartLabelItem
        ' Each label item becomes one line ending in a newline. The text is set once, after the
        ' loop: setting Text raises Header_TextChanged, which rebuilds the label items from this
        ' text, so items with empty content do not survive the round trip.
        Dim lines As String = ""
        For Each Item In MainForm.Chart.Header.LabelItems
            lines &= Item.Content & Environment.NewLine
        Next
        Me.HeaderText.Text = lines
        lines = ""
        For Each Item In MainForm.Chart.Footer.LabelItems
            lines &= Item.Content & Environment.NewLine
        Next
        Me.FooterText.Text = lines

        Dim en As IEnumerator
        Dim txt As ComboBox

        ' Each enum value becomes one ListItem, with its name as Text and the boxed value as
        ' Value, and the same instance is added to both FitType and FitType2.
        en = [Enum].GetValues(GetType(FitTypeEnum)).GetEnumerator
        Do While en.MoveNext
            Dim s As New ListItem
            s.Text = en.Current.ToString
            s.Value = en.Current
            Me.FitType.Items.Add(s)
            Me.FitType2.Items.Add(s)
        Loop


        en = [Enum].GetValues(GetType(ChartTypeEnum)).GetEnumerator
        Do While en.MoveNext
            Dim s As New ListItem
            s.Text = en.Current.ToString
            s.Value = en.Current
            Me.lstYType.Items.Add(s)
            Me.lstY2Type.Items.Add(s)
        Loop
        ' These combos show the item's Text and return its Value as SelectedValue.
        For Each txt In {Me.lstLegendCompass, Me.FitType, Me.FitType2}
            txt.DisplayMember = "Text"
            txt.ValueMember = "Value"
        Next

        ' 图表为当前表生成：X 轴列表列出各列的名称，Y、Y2 列表列出各列
        Me.CurrentTable = GlobalProperties.CurrentTable
        ' lstX holds plain column-name strings, which later serve as lookup keys. lstY and lstY2
        ' hold the table's Col objects, displayed by their ID.
        For Each column As System.Data.DataColumn In Me.CurrentTable.BaseTable.Columns
            Me.lstX.Items.Add(column.ColumnName)
            Me.lstY.Items.Add(Me.CurrentTable.Columns(column.ColumnName))
            Me.lstY2.Items.Add(Me.CurrentTable.Columns(column.ColumnName))
        Next
        Me.lstY.DisplayMember = "ID"
        Me.lstY2.DisplayMember = "ID"

        ' This is the last step of Load, so Exit Sub only stops the search at the first tag that
        ' has associate table names.
        For Each tagItem As Tag In MainForm.RootTable.Tags

            Me.AssociateTableNames = tagItem.AssociateTableNames

            If Me.AssociateTableNames.Count > 0 Then
                Exit Sub
            End If

        Next

    End Sub


    Private Sub lstX_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstX.SelectedIndexChanged
        If Me.lstX.SelectedItem Is Nothing Then Exit Sub

        ' The selected name is looked up in the table's columns; an unknown name leaves both the
        ' series and the axis controls unchanged.
        Dim col As Col = Me.CurrentTable.Columns(CStr(Me.lstX.SelectedItem))
        If col Is Nothing Then Exit Sub
        Me.BuildSeries()

        ' Only Integer, Currency and Numeric X columns enable the min/max and tick-interval
        ' inputs; date, time and all other types disable them.
        Select Case col.DataType
            Case ColumnDataType.LongDate, ColumnDataType.ShortDate, ColumnDataType.LongTime, ColumnDataType.ShortTime
                Me.AxisXMin.Enabled = False
                Me.AxisXMax.Enabled = False
                Me.AxixXMinor.Enabled = False
                Me.AxixXMajor.Enabled = False
            Case ColumnDataType.Integer, ColumnDataType.Currency, ColumnDataType.Numeric
                Me.AxisXMin.Enabled = True
                Me.AxisXMax.Enabled = True
                Me.AxixXMinor.Enabled = True
                Me.AxixXMajor.Enabled = True
            Case Else
                Me.AxisXMin.Enabled = False
                Me.AxisXMax.Enabled = False
                Me.AxixXMinor.Enabled = False
                Me.AxixXMajor.Enabled = False
        End Select

    End Sub

    ''' <summary>
    ''' Forwards the list's event args, which chkY_CheckedChanged casts to
    ''' CheckedListBoxSelectEventArgs to read the item and its new state.
    ''' </summary>
    Private Sub lstY_SelectedIndexChanged(ByVal sender As Object, ByVal e As Evvivia.CheckedListBoxSelectEventArgs) Handles lstY.SelectedIndexChanged
        '如果勾选状态发生变化
        Me.chkY_CheckedChanged(sender, e)
    End Sub
    Private Sub lstY2_SelectedIndexChanged(ByVal sender As Object, ByVal e As Evvivia.CheckedListBoxSelectEventArgs) Handles lstY2.SelectedIndexChanged
        Me.chkY2_CheckedChanged(sender, e)
    End Sub


    Private Sub chkY2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' On Checked, a label box tagged with the item ID is placed in the item's row: Top =
        ' (Index - 1) * 30 + 26, so Index 1 gives 26 and Index 3 gives 86. The box takes focus so
        ' the user can type a label at once. Otherwise every box whose tag matches the item ID is
        ' removed.
        If e IsNot Nothing AndAlso CType(e, CheckedListBoxSelectEventArgs).NewState = CheckState.Checked Then
            Dim txt As New TextBox
            txt.Tag = CType(e, CheckedListBoxSelectEventArgs).Item.ID
            ' Boxes line up 3 pixels to the right of Label28.
            txt.Left = Label28.Left + Label28.Width + 3
            txt.Top = (CType(e, CheckedListBoxSelectEventArgs).Item.Index - 1) * 30 + 26
            AddHandler txt.LostFocus, AddressOf Y2Text_LostFocus
            AxisY2Text.Controls.Add(txt)
            txt.Focus()
        Else
            ' Iterates over a snapshot array, because removing from Controls while enumerating it
            ' directly would break the enumeration.
            For Each ctrl As Control In AxisY2Text.Controls.Cast(Of Control).ToArray()
                If CStr(ctrl.Tag) = CType(e, CheckedListBoxSelectEventArgs).Item.ID Then


                    Me.AxisY2Text.Controls.Remove(ctrl)

                End If
            Next

        End If
        Me.BuildSeries()


    End Sub
    ''' <summary>
    ''' Leaving a label box rebuilds the series, so the edited text becomes that series' label.
    ''' </summary>
    Private Sub Y2Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.BuildSeries()
    End Sub
    Private Sub chkY_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)


        ' Same as the Y2 handler, but the boxes go into AxisYText and feed chart group 0.
        If e IsNot Nothing AndAlso CType(e, CheckedListBoxSelectEventArgs).NewState = CheckState.Checked Then
            Dim txt As New TextBox
            txt.Tag = CType(e, CheckedListBoxSelectEventArgs).Item.ID
            txt.Left = Label28.Left + Label28.Width + 3
            txt.Top = (CType(e, CheckedListBoxSelectEventArgs).Item.Index - 1) * 30 + 26
            AddHandler txt.LostFocus, AddressOf YText_LostFocus
            AxisYText.Controls.Add(txt)
            txt.Focus()
        Else
            For Each ctrl As Control In AxisYText.Controls.Cast(Of Control).ToArray()
                If CStr(ctrl.Tag) = CType(e, CheckedListBoxSelectEventArgs).Item.ID Then
                    Me.AxisYText.Controls.Remove(ctrl)
                End If
            Next

        End If
        Me.BuildSeries()

    End Sub
    Private Sub YText_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.BuildSeries()
    End Sub

    ''' <summary>
    ''' 用当前表的行生成 MainForm.Chart 的数据系列：X 值取 X 轴列，Y 轴和 Y2 轴各勾选列一个系列，
    ''' 系列标题取该列文本框中输入的内容，未输入时为列名。
    ''' </summary>
    Private Sub BuildSeries()
        ' With no X column selected, the existing series are left untouched. Select() with no
        ' filter returns every row, and xs is computed once and shared by both groups.
        If Me.lstX.SelectedItem Is Nothing Then Exit Sub
        Dim rows As System.Data.DataRow() = Me.CurrentTable.BaseTable.Select()
        Dim xs As Object() = rows.Select(Function(r) r(CStr(Me.lstX.SelectedItem))).ToArray()
        ' Y columns feed Group0 and Y2 columns feed Group1.
        Me.BuildGroup(MainForm.Chart.ChartGroups.Group0, Me.AxisYText, rows, xs)
        Me.BuildGroup(MainForm.Chart.ChartGroups.Group1, Me.AxisY2Text, rows, xs)
    End Sub

    Private Sub BuildGroup(ByVal group As ChartGroup, ByVal labels As TextBox, ByVal rows As System.Data.DataRow(), ByVal xs As Object())
        ' Clearing first makes the group hold exactly one series per tagged text box. X and Y
        ' values are read from the same rows array, so point i of every series comes from row i.
        group.ChartData.SeriesList.Clear()
        For Each txt As Control In labels.Controls
            ' Skips child controls that are not text boxes or carry no tag.
            If TypeOf txt IsNot TextBox OrElse txt.Tag Is Nothing Then Continue For
            Dim series As ChartDataSeries = group.ChartData.SeriesList.AddNewSeries()
            ' An empty box falls back to the tag, so a box tagged "Sales" with no text yields the
            ' label "Sales". The tag is also used as the column name when the Y values are read.
            series.Label = If(txt.Text = "", CStr(txt.Tag), txt.Text)
            series.X.CopyDataIn(xs)
            series.Y.CopyDataIn(rows.Select(Function(r) r(CStr(txt.Tag))).ToArray())
        Next
    End Sub


    ''' <summary>
    ''' Checking Stacked disables the bar cluster width input; unchecking re-enables it.
    ''' </summary>
    Private Sub chkStacked_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkStacked.CheckedChanged

        If Me.chkStacked.Checked = True Then
            Me.BarClusterWidth.Enabled = False
        Else
            Me.BarClusterWidth.Enabled = True
        End If

    End Sub
    Private Sub chkStacked2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkStacked2.CheckedChanged

        If Me.chkStacked2.Checked = True Then
            Me.BarClusterWidth2.Enabled = False
        Else
            Me.BarClusterWidth2.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Edits the Y axis annotation font and color, starting from the current values; Cancel leaves
    ''' both unchanged.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Dim fnt As Font
        Dim fontDlg As New FontDialog

        fnt = MainForm.Chart.ChartArea.AxisY.AnnoFont

        fontDlg.Font = fnt
        fontDlg.ShowColor = True
        fontDlg.Color = MainForm.Chart.ChartArea.AxisY.AnnoColor
        fontDlg.ShowApply = True

        If fontDlg.ShowDialog(Me) = DialogResult.Cancel Then Exit Sub

        MainForm.Chart.ChartArea.AxisY.AnnoFont = fontDlg.Font()
        MainForm.Chart.ChartArea.AxisY.AnnoColor = fontDlg.Color()

    End Sub

    Private Sub Foot_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles FooterText.TextChanged
        If MainForm.Chart.Footer Is Nothing Then Exit Sub
        If MainForm.Chart.Footer.LabelItems Is Nothing Then Exit Sub

        Dim Str As String
        Dim Spl As String()
        Dim Item As String

        Str = CType(sender, TextBox).Text
        ' Splitting on both CR and LF leaves an empty piece between the two halves of each CRLF,
        ' and the empty check below drops it. For example, "A\r\nB" splits to {"A", "", "B"} and
        ' gives two label items.
        Spl = Str.Split(New Char() {ControlChars.Lf, ControlChars.Cr})

        My.Application.DoEvents()

        ' Removes items at index 0 until the list is empty, so the footer ends up holding only the
        ' current text's lines.
        While MainForm.Chart.Footer.LabelItems.Count > 0
            MainForm.Chart.Footer.LabelItems.Remove(0)
        End While

        For Each Item In Spl

            If Item.ToString <> String.Empty Then
                MainForm.Chart.Footer.LabelItems.Add(New ChartLabelItem(Item.ToString))
            End If

        Next

        My.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Mirrors Foot_TextChanged for the header: each non-empty line becomes one label item, and
    ''' blank lines are dropped.
    ''' </summary>
    Private Sub Header_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles HeaderText.TextChanged
        If MainForm.Chart.Header Is Nothing Then Exit Sub
        If MainForm.Chart.Header.LabelItems Is Nothing Then Exit Sub

        Dim Str As String
        Dim Spl As String()
        Dim Item As String

        Str = CType(sender, TextBox).Text
        Spl = Str.Split(New Char() {ControlChars.Lf, ControlChars.Cr})

        My.Application.DoEvents()

        While MainForm.Chart.Header.LabelItems.Count > 0
            MainForm.Chart.Header.LabelItems.Remove(0)
        End While

        For Each Item In Spl

            If Item.ToString <> String.Empty Then
                MainForm.Chart.Header.LabelItems.Add(New ChartLabelItem(Item.ToString))
            End If

        Next

        My.Application.DoEvents()
    End Sub


    Private Sub AxixXMinor_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AxixXMinor.ValueChanged

        ' A minor interval of 0 disables the minor grid option; any other value enables it.
        Me.AxixXMinorGrid.Enabled = Not (Me.AxixXMinor.Value = 0)

    End Sub
    Private Sub AxixXMajor_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AxixXMajor.ValueChanged

        ' A major interval of 0 disables the major grid option.
        Me.AxixXMajorGrid.Enabled = Not (Me.AxixXMajor.Value = 0)

    End Sub


#Region "二次坐标轴"

    Private Sub AxixY2Minor_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AxixY2Minor.ValueChanged

        ' Same rule for the secondary Y axis: a tick interval of 0 disables its tick-mark option.
        Me.AxixY2MinorMark.Enabled = Not (Me.AxixY2Minor.Value = 0)
    End Sub

    Private Sub AxixY2Major_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AxixY2Major.ValueChanged

        Me.AxixY2MajorMark.Enabled = Not (Me.AxixY2Major.Value = 0)
    End Sub

#End Region


End Class
