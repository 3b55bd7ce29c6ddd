<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBuildChart
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.chkVisual = New System.Windows.Forms.CheckBox
        Me.chkInverted = New System.Windows.Forms.CheckBox
        Me.BarClusterWidth = New System.Windows.Forms.NumericUpDown
        Me.lstYType = New System.Windows.Forms.ComboBox
        Me.lstY = New CustomCheckedComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.lstX = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.AnnoRotation = New System.Windows.Forms.NumericUpDown
        Me.Button1 = New System.Windows.Forms.Button
        Me.chkStacked = New System.Windows.Forms.CheckBox
        Me.chkLabel = New System.Windows.Forms.CheckBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.AxisXText = New System.Windows.Forms.TextBox
        Me.AnnoFormatString = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.AxixYMajor = New System.Windows.Forms.NumericUpDown
        Me.Label12 = New System.Windows.Forms.Label
        Me.AxisYMax = New System.Windows.Forms.NumericUpDown
        Me.Label13 = New System.Windows.Forms.Label
        Me.AxixYMinor = New System.Windows.Forms.NumericUpDown
        Me.Label14 = New System.Windows.Forms.Label
        Me.AxisYMin = New System.Windows.Forms.NumericUpDown
        Me.Label15 = New System.Windows.Forms.Label
        Me.AxixYMinorMark = New System.Windows.Forms.CheckBox
        Me.AxixYMajorG = New System.Windows.Forms.CheckBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.chkLegendVisible = New System.Windows.Forms.CheckBox
        Me.lstLegendCompass = New System.Windows.Forms.ComboBox
        Me.FooterText = New System.Windows.Forms.TextBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.HeaderText = New System.Windows.Forms.TextBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.LegendText = New System.Windows.Forms.TextBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.AxisYText = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.FitType = New System.Windows.Forms.ComboBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.AxixXMajorGrid = New System.Windows.Forms.CheckBox
        Me.AxixXMinorGrid = New System.Windows.Forms.CheckBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.AxisXMin = New System.Windows.Forms.NumericUpDown
        Me.AxixXMajor = New System.Windows.Forms.NumericUpDown
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.AxixXMinor = New System.Windows.Forms.NumericUpDown
        Me.AxisXMax = New System.Windows.Forms.NumericUpDown
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.groupbox111 = New System.Windows.Forms.GroupBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.AxixY2MajorMark = New System.Windows.Forms.CheckBox
        Me.AxixY2MinorMark = New System.Windows.Forms.CheckBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.AxisY2Min = New System.Windows.Forms.NumericUpDown
        Me.AxixY2Major = New System.Windows.Forms.NumericUpDown
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.AxixY2Minor = New System.Windows.Forms.NumericUpDown
        Me.AxisY2Max = New System.Windows.Forms.NumericUpDown
        Me.Label21 = New System.Windows.Forms.Label
        Me.FitType2 = New System.Windows.Forms.ComboBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.AxisY2Text = New System.Windows.Forms.TextBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.lstY2 = New CustomCheckedComboBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.BarClusterWidth2 = New System.Windows.Forms.NumericUpDown
        Me.chkStacked2 = New System.Windows.Forms.CheckBox
        Me.lstY2Type = New System.Windows.Forms.ComboBox
        Me.chkLabel2 = New System.Windows.Forms.CheckBox
        Me.Label30 = New System.Windows.Forms.Label
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.MarkSize = New System.Windows.Forms.NumericUpDown
        Me.Label31 = New System.Windows.Forms.Label
        Me.MarkBackColor = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.MarkForeColor = New System.Windows.Forms.Label
        Me.Label35 = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.groupbox111.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "X轴："
        '
        'lstX
        '
        Me.lstX.Location = New System.Drawing.Point(82, 20)
        Me.lstX.Name = "lstX"
        Me.lstX.Size = New System.Drawing.Size(210, 21)
        Me.lstX.TabIndex = 1
        Me.lstX.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 50)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 20)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Y轴："
        '
        'lstY
        '
        Me.lstY.Location = New System.Drawing.Point(82, 46)
        Me.lstY.Name = "lstY"
        Me.lstY.Size = New System.Drawing.Size(210, 21)
        Me.lstY.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 76)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 20)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "图表类型："
        '
        'lstYType
        '
        Me.lstYType.Location = New System.Drawing.Point(82, 72)
        Me.lstYType.Name = "lstYType"
        Me.lstYType.Size = New System.Drawing.Size(210, 21)
        Me.lstYType.TabIndex = 5
        Me.lstYType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(8, 102)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(72, 20)
        Me.Label16.TabIndex = 6
        Me.Label16.Text = "连线方式："
        '
        'FitType
        '
        Me.FitType.Location = New System.Drawing.Point(82, 98)
        Me.FitType.Name = "FitType"
        Me.FitType.Size = New System.Drawing.Size(210, 21)
        Me.FitType.TabIndex = 7
        Me.FitType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 128)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(72, 20)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "簇宽度："
        '
        'BarClusterWidth
        '
        Me.BarClusterWidth.Location = New System.Drawing.Point(82, 124)
        Me.BarClusterWidth.Name = "BarClusterWidth"
        Me.BarClusterWidth.Size = New System.Drawing.Size(210, 21)
        Me.BarClusterWidth.TabIndex = 9
        '
        'chkStacked
        '
        Me.chkStacked.Location = New System.Drawing.Point(8, 150)
        Me.chkStacked.Name = "chkStacked"
        Me.chkStacked.Size = New System.Drawing.Size(142, 22)
        Me.chkStacked.TabIndex = 10
        Me.chkStacked.Text = "堆积"
        '
        'chkLabel
        '
        Me.chkLabel.Location = New System.Drawing.Point(150, 150)
        Me.chkLabel.Name = "chkLabel"
        Me.chkLabel.Size = New System.Drawing.Size(142, 22)
        Me.chkLabel.TabIndex = 11
        Me.chkLabel.Text = "显示数值"
        '
        'chkVisual
        '
        Me.chkVisual.Location = New System.Drawing.Point(8, 176)
        Me.chkVisual.Name = "chkVisual"
        Me.chkVisual.Size = New System.Drawing.Size(142, 22)
        Me.chkVisual.TabIndex = 12
        Me.chkVisual.Text = "可见"
        '
        'chkInverted
        '
        Me.chkInverted.Location = New System.Drawing.Point(150, 176)
        Me.chkInverted.Name = "chkInverted"
        Me.chkInverted.Size = New System.Drawing.Size(142, 22)
        Me.chkInverted.TabIndex = 13
        Me.chkInverted.Text = "交换坐标轴"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.lstX)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.lstY)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.lstYType)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.FitType)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.BarClusterWidth)
        Me.GroupBox1.Controls.Add(Me.chkStacked)
        Me.GroupBox1.Controls.Add(Me.chkLabel)
        Me.GroupBox1.Controls.Add(Me.chkVisual)
        Me.GroupBox1.Controls.Add(Me.chkInverted)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(300, 210)
        Me.GroupBox1.TabIndex = 14
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "数据"
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(8, 24)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(72, 20)
        Me.Label23.TabIndex = 15
        Me.Label23.Text = "Y2轴："
        '
        'lstY2
        '
        Me.lstY2.Location = New System.Drawing.Point(82, 20)
        Me.lstY2.Name = "lstY2"
        Me.lstY2.Size = New System.Drawing.Size(210, 21)
        Me.lstY2.TabIndex = 16
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(8, 50)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(72, 20)
        Me.Label24.TabIndex = 17
        Me.Label24.Text = "图表类型："
        '
        'lstY2Type
        '
        Me.lstY2Type.Location = New System.Drawing.Point(82, 46)
        Me.lstY2Type.Name = "lstY2Type"
        Me.lstY2Type.Size = New System.Drawing.Size(210, 21)
        Me.lstY2Type.TabIndex = 18
        Me.lstY2Type.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(8, 76)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(72, 20)
        Me.Label21.TabIndex = 19
        Me.Label21.Text = "连线方式："
        '
        'FitType2
        '
        Me.FitType2.Location = New System.Drawing.Point(82, 72)
        Me.FitType2.Name = "FitType2"
        Me.FitType2.Size = New System.Drawing.Size(210, 21)
        Me.FitType2.TabIndex = 20
        Me.FitType2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'Label30
        '
        Me.Label30.Location = New System.Drawing.Point(8, 102)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(72, 20)
        Me.Label30.TabIndex = 21
        Me.Label30.Text = "簇宽度："
        '
        'BarClusterWidth2
        '
        Me.BarClusterWidth2.Location = New System.Drawing.Point(82, 98)
        Me.BarClusterWidth2.Name = "BarClusterWidth2"
        Me.BarClusterWidth2.Size = New System.Drawing.Size(210, 21)
        Me.BarClusterWidth2.TabIndex = 22
        '
        'chkStacked2
        '
        Me.chkStacked2.Location = New System.Drawing.Point(8, 124)
        Me.chkStacked2.Name = "chkStacked2"
        Me.chkStacked2.Size = New System.Drawing.Size(142, 22)
        Me.chkStacked2.TabIndex = 23
        Me.chkStacked2.Text = "堆积"
        '
        'chkLabel2
        '
        Me.chkLabel2.Location = New System.Drawing.Point(150, 124)
        Me.chkLabel2.Name = "chkLabel2"
        Me.chkLabel2.Size = New System.Drawing.Size(142, 22)
        Me.chkLabel2.TabIndex = 24
        Me.chkLabel2.Text = "显示数值"
        '
        'groupbox111
        '
        Me.groupbox111.Controls.Add(Me.Label23)
        Me.groupbox111.Controls.Add(Me.lstY2)
        Me.groupbox111.Controls.Add(Me.Label24)
        Me.groupbox111.Controls.Add(Me.lstY2Type)
        Me.groupbox111.Controls.Add(Me.Label21)
        Me.groupbox111.Controls.Add(Me.FitType2)
        Me.groupbox111.Controls.Add(Me.Label30)
        Me.groupbox111.Controls.Add(Me.BarClusterWidth2)
        Me.groupbox111.Controls.Add(Me.chkStacked2)
        Me.groupbox111.Controls.Add(Me.chkLabel2)
        Me.groupbox111.Location = New System.Drawing.Point(316, 8)
        Me.groupbox111.Name = "groupbox111"
        Me.groupbox111.Size = New System.Drawing.Size(300, 158)
        Me.groupbox111.TabIndex = 25
        Me.groupbox111.TabStop = False
        Me.groupbox111.Text = "次坐标轴"
        '
        'Label27
        '
        Me.Label27.Location = New System.Drawing.Point(8, 24)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(72, 20)
        Me.Label27.TabIndex = 26
        Me.Label27.Text = "标题："
        '
        'HeaderText
        '
        Me.HeaderText.Location = New System.Drawing.Point(82, 20)
        Me.HeaderText.Name = "HeaderText"
        Me.HeaderText.Size = New System.Drawing.Size(210, 21)
        Me.HeaderText.TabIndex = 27
        Me.HeaderText.Multiline = True
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(8, 50)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(72, 20)
        Me.Label26.TabIndex = 28
        Me.Label26.Text = "脚注："
        '
        'FooterText
        '
        Me.FooterText.Location = New System.Drawing.Point(82, 46)
        Me.FooterText.Name = "FooterText"
        Me.FooterText.Size = New System.Drawing.Size(210, 21)
        Me.FooterText.TabIndex = 29
        Me.FooterText.Multiline = True
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(8, 76)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(72, 20)
        Me.Label25.TabIndex = 30
        Me.Label25.Text = "图例标题："
        '
        'LegendText
        '
        Me.LegendText.Location = New System.Drawing.Point(82, 72)
        Me.LegendText.Name = "LegendText"
        Me.LegendText.Size = New System.Drawing.Size(210, 21)
        Me.LegendText.TabIndex = 31
        '
        'Label29
        '
        Me.Label29.Location = New System.Drawing.Point(8, 102)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(72, 20)
        Me.Label29.TabIndex = 32
        Me.Label29.Text = "图例位置："
        '
        'lstLegendCompass
        '
        Me.lstLegendCompass.Location = New System.Drawing.Point(82, 98)
        Me.lstLegendCompass.Name = "lstLegendCompass"
        Me.lstLegendCompass.Size = New System.Drawing.Size(210, 21)
        Me.lstLegendCompass.TabIndex = 33
        Me.lstLegendCompass.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'chkLegendVisible
        '
        Me.chkLegendVisible.Location = New System.Drawing.Point(8, 124)
        Me.chkLegendVisible.Name = "chkLegendVisible"
        Me.chkLegendVisible.Size = New System.Drawing.Size(100, 22)
        Me.chkLegendVisible.TabIndex = 34
        Me.chkLegendVisible.Text = "显示图例"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label27)
        Me.GroupBox2.Controls.Add(Me.HeaderText)
        Me.GroupBox2.Controls.Add(Me.Label26)
        Me.GroupBox2.Controls.Add(Me.FooterText)
        Me.GroupBox2.Controls.Add(Me.Label25)
        Me.GroupBox2.Controls.Add(Me.LegendText)
        Me.GroupBox2.Controls.Add(Me.Label29)
        Me.GroupBox2.Controls.Add(Me.lstLegendCompass)
        Me.GroupBox2.Controls.Add(Me.chkLegendVisible)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 210)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(300, 158)
        Me.GroupBox2.TabIndex = 35
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "标题和图例"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(8, 24)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(72, 20)
        Me.Label6.TabIndex = 36
        Me.Label6.Text = "X轴标题："
        '
        'AxisXText
        '
        Me.AxisXText.Location = New System.Drawing.Point(82, 20)
        Me.AxisXText.Name = "AxisXText"
        Me.AxisXText.Size = New System.Drawing.Size(210, 21)
        Me.AxisXText.TabIndex = 37
        '
        'Label28
        '
        Me.Label28.Location = New System.Drawing.Point(8, 50)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(72, 20)
        Me.Label28.TabIndex = 38
        Me.Label28.Text = "Y轴标题："
        '
        'AxisYText
        '
        Me.AxisYText.Location = New System.Drawing.Point(82, 46)
        Me.AxisYText.Name = "AxisYText"
        Me.AxisYText.Size = New System.Drawing.Size(210, 21)
        Me.AxisYText.TabIndex = 39
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(8, 76)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(72, 20)
        Me.Label22.TabIndex = 40
        Me.Label22.Text = "Y2轴标题："
        '
        'AxisY2Text
        '
        Me.AxisY2Text.Location = New System.Drawing.Point(82, 72)
        Me.AxisY2Text.Name = "AxisY2Text"
        Me.AxisY2Text.Size = New System.Drawing.Size(210, 21)
        Me.AxisY2Text.TabIndex = 41
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 102)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(72, 20)
        Me.Label5.TabIndex = 42
        Me.Label5.Text = "标注角度："
        '
        'AnnoRotation
        '
        Me.AnnoRotation.Location = New System.Drawing.Point(82, 98)
        Me.AnnoRotation.Name = "AnnoRotation"
        Me.AnnoRotation.Size = New System.Drawing.Size(210, 21)
        Me.AnnoRotation.TabIndex = 43
        '
        'Label35
        '
        Me.Label35.Location = New System.Drawing.Point(8, 128)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(72, 20)
        Me.Label35.TabIndex = 44
        Me.Label35.Text = "标注格式："
        '
        'AnnoFormatString
        '
        Me.AnnoFormatString.Location = New System.Drawing.Point(82, 124)
        Me.AnnoFormatString.Name = "AnnoFormatString"
        Me.AnnoFormatString.Size = New System.Drawing.Size(210, 21)
        Me.AnnoFormatString.TabIndex = 45
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.AxisXText)
        Me.GroupBox3.Controls.Add(Me.Label28)
        Me.GroupBox3.Controls.Add(Me.AxisYText)
        Me.GroupBox3.Controls.Add(Me.Label22)
        Me.GroupBox3.Controls.Add(Me.AxisY2Text)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.AnnoRotation)
        Me.GroupBox3.Controls.Add(Me.Label35)
        Me.GroupBox3.Controls.Add(Me.AnnoFormatString)
        Me.GroupBox3.Location = New System.Drawing.Point(316, 210)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(300, 158)
        Me.GroupBox3.TabIndex = 46
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "坐标轴标题"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(8, 24)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(72, 20)
        Me.Label7.TabIndex = 47
        Me.Label7.Text = "最小值："
        '
        'AxisXMin
        '
        Me.AxisXMin.Location = New System.Drawing.Point(82, 20)
        Me.AxisXMin.Name = "AxisXMin"
        Me.AxisXMin.Size = New System.Drawing.Size(150, 21)
        Me.AxisXMin.TabIndex = 48
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(8, 50)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(72, 20)
        Me.Label8.TabIndex = 49
        Me.Label8.Text = "最大值："
        '
        'AxisXMax
        '
        Me.AxisXMax.Location = New System.Drawing.Point(82, 46)
        Me.AxisXMax.Name = "AxisXMax"
        Me.AxisXMax.Size = New System.Drawing.Size(150, 21)
        Me.AxisXMax.TabIndex = 50
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(8, 76)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(72, 20)
        Me.Label9.TabIndex = 51
        Me.Label9.Text = "主间隔："
        '
        'AxixXMajor
        '
        Me.AxixXMajor.Location = New System.Drawing.Point(82, 72)
        Me.AxixXMajor.Name = "AxixXMajor"
        Me.AxixXMajor.Size = New System.Drawing.Size(150, 21)
        Me.AxixXMajor.TabIndex = 52
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(8, 102)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(72, 20)
        Me.Label10.TabIndex = 53
        Me.Label10.Text = "次间隔："
        '
        'AxixXMinor
        '
        Me.AxixXMinor.Location = New System.Drawing.Point(82, 98)
        Me.AxixXMinor.Name = "AxixXMinor"
        Me.AxixXMinor.Size = New System.Drawing.Size(150, 21)
        Me.AxixXMinor.TabIndex = 54
        '
        'AxixXMajorGrid
        '
        Me.AxixXMajorGrid.Enabled = False
        Me.AxixXMajorGrid.Location = New System.Drawing.Point(8, 124)
        Me.AxixXMajorGrid.Name = "AxixXMajorGrid"
        Me.AxixXMajorGrid.Size = New System.Drawing.Size(112, 22)
        Me.AxixXMajorGrid.TabIndex = 55
        Me.AxixXMajorGrid.Text = "主网格线"
        '
        'AxixXMinorGrid
        '
        Me.AxixXMinorGrid.Enabled = False
        Me.AxixXMinorGrid.Location = New System.Drawing.Point(120, 124)
        Me.AxixXMinorGrid.Name = "AxixXMinorGrid"
        Me.AxixXMinorGrid.Size = New System.Drawing.Size(112, 22)
        Me.AxixXMinorGrid.TabIndex = 56
        Me.AxixXMinorGrid.Text = "次网格线"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label7)
        Me.GroupBox4.Controls.Add(Me.AxisXMin)
        Me.GroupBox4.Controls.Add(Me.Label8)
        Me.GroupBox4.Controls.Add(Me.AxisXMax)
        Me.GroupBox4.Controls.Add(Me.Label9)
        Me.GroupBox4.Controls.Add(Me.AxixXMajor)
        Me.GroupBox4.Controls.Add(Me.Label10)
        Me.GroupBox4.Controls.Add(Me.AxixXMinor)
        Me.GroupBox4.Controls.Add(Me.AxixXMajorGrid)
        Me.GroupBox4.Controls.Add(Me.AxixXMinorGrid)
        Me.GroupBox4.Location = New System.Drawing.Point(624, 8)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(240, 158)
        Me.GroupBox4.TabIndex = 57
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "X轴"
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(8, 24)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(72, 20)
        Me.Label14.TabIndex = 58
        Me.Label14.Text = "最小值："
        '
        'AxisYMin
        '
        Me.AxisYMin.Location = New System.Drawing.Point(82, 20)
        Me.AxisYMin.Name = "AxisYMin"
        Me.AxisYMin.Size = New System.Drawing.Size(150, 21)
        Me.AxisYMin.TabIndex = 59
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(8, 50)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(72, 20)
        Me.Label12.TabIndex = 60
        Me.Label12.Text = "最大值："
        '
        'AxisYMax
        '
        Me.AxisYMax.Location = New System.Drawing.Point(82, 46)
        Me.AxisYMax.Name = "AxisYMax"
        Me.AxisYMax.Size = New System.Drawing.Size(150, 21)
        Me.AxisYMax.TabIndex = 61
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(8, 76)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(72, 20)
        Me.Label11.TabIndex = 62
        Me.Label11.Text = "主间隔："
        '
        'AxixYMajor
        '
        Me.AxixYMajor.Location = New System.Drawing.Point(82, 72)
        Me.AxixYMajor.Name = "AxixYMajor"
        Me.AxixYMajor.Size = New System.Drawing.Size(150, 21)
        Me.AxixYMajor.TabIndex = 63
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(8, 102)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(72, 20)
        Me.Label13.TabIndex = 64
        Me.Label13.Text = "次间隔："
        '
        'AxixYMinor
        '
        Me.AxixYMinor.Location = New System.Drawing.Point(82, 98)
        Me.AxixYMinor.Name = "AxixYMinor"
        Me.AxixYMinor.Size = New System.Drawing.Size(150, 21)
        Me.AxixYMinor.TabIndex = 65
        '
        'AxixYMajorG
        '
        Me.AxixYMajorG.Location = New System.Drawing.Point(8, 124)
        Me.AxixYMajorG.Name = "AxixYMajorG"
        Me.AxixYMajorG.Size = New System.Drawing.Size(112, 22)
        Me.AxixYMajorG.TabIndex = 66
        Me.AxixYMajorG.Text = "主网格线"
        '
        'AxixYMinorMark
        '
        Me.AxixYMinorMark.Location = New System.Drawing.Point(120, 124)
        Me.AxixYMinorMark.Name = "AxixYMinorMark"
        Me.AxixYMinorMark.Size = New System.Drawing.Size(112, 22)
        Me.AxixYMinorMark.TabIndex = 67
        Me.AxixYMinorMark.Text = "次刻度线"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(8, 150)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(100, 22)
        Me.Button1.TabIndex = 68
        Me.Button1.Text = "字体..."
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label14)
        Me.GroupBox5.Controls.Add(Me.AxisYMin)
        Me.GroupBox5.Controls.Add(Me.Label12)
        Me.GroupBox5.Controls.Add(Me.AxisYMax)
        Me.GroupBox5.Controls.Add(Me.Label11)
        Me.GroupBox5.Controls.Add(Me.AxixYMajor)
        Me.GroupBox5.Controls.Add(Me.Label13)
        Me.GroupBox5.Controls.Add(Me.AxixYMinor)
        Me.GroupBox5.Controls.Add(Me.AxixYMajorG)
        Me.GroupBox5.Controls.Add(Me.AxixYMinorMark)
        Me.GroupBox5.Controls.Add(Me.Button1)
        Me.GroupBox5.Location = New System.Drawing.Point(624, 8)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(240, 184)
        Me.GroupBox5.TabIndex = 69
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Y轴"
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(8, 24)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(72, 20)
        Me.Label17.TabIndex = 70
        Me.Label17.Text = "最小值："
        '
        'AxisY2Min
        '
        Me.AxisY2Min.Location = New System.Drawing.Point(82, 20)
        Me.AxisY2Min.Name = "AxisY2Min"
        Me.AxisY2Min.Size = New System.Drawing.Size(150, 21)
        Me.AxisY2Min.TabIndex = 71
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(8, 50)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(72, 20)
        Me.Label18.TabIndex = 72
        Me.Label18.Text = "最大值："
        '
        'AxisY2Max
        '
        Me.AxisY2Max.Location = New System.Drawing.Point(82, 46)
        Me.AxisY2Max.Name = "AxisY2Max"
        Me.AxisY2Max.Size = New System.Drawing.Size(150, 21)
        Me.AxisY2Max.TabIndex = 73
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(8, 76)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(72, 20)
        Me.Label19.TabIndex = 74
        Me.Label19.Text = "主间隔："
        '
        'AxixY2Major
        '
        Me.AxixY2Major.Location = New System.Drawing.Point(82, 72)
        Me.AxixY2Major.Name = "AxixY2Major"
        Me.AxixY2Major.Size = New System.Drawing.Size(150, 21)
        Me.AxixY2Major.TabIndex = 75
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(8, 102)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(72, 20)
        Me.Label20.TabIndex = 76
        Me.Label20.Text = "次间隔："
        '
        'AxixY2Minor
        '
        Me.AxixY2Minor.Location = New System.Drawing.Point(82, 98)
        Me.AxixY2Minor.Name = "AxixY2Minor"
        Me.AxixY2Minor.Size = New System.Drawing.Size(150, 21)
        Me.AxixY2Minor.TabIndex = 77
        '
        'AxixY2MajorMark
        '
        Me.AxixY2MajorMark.Enabled = False
        Me.AxixY2MajorMark.Location = New System.Drawing.Point(8, 124)
        Me.AxixY2MajorMark.Name = "AxixY2MajorMark"
        Me.AxixY2MajorMark.Size = New System.Drawing.Size(112, 22)
        Me.AxixY2MajorMark.TabIndex = 78
        Me.AxixY2MajorMark.Text = "主刻度线"
        '
        'AxixY2MinorMark
        '
        Me.AxixY2MinorMark.Enabled = False
        Me.AxixY2MinorMark.Location = New System.Drawing.Point(120, 124)
        Me.AxixY2MinorMark.Name = "AxixY2MinorMark"
        Me.AxixY2MinorMark.Size = New System.Drawing.Size(112, 22)
        Me.AxixY2MinorMark.TabIndex = 79
        Me.AxixY2MinorMark.Text = "次刻度线"
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Label17)
        Me.GroupBox7.Controls.Add(Me.AxisY2Min)
        Me.GroupBox7.Controls.Add(Me.Label18)
        Me.GroupBox7.Controls.Add(Me.AxisY2Max)
        Me.GroupBox7.Controls.Add(Me.Label19)
        Me.GroupBox7.Controls.Add(Me.AxixY2Major)
        Me.GroupBox7.Controls.Add(Me.Label20)
        Me.GroupBox7.Controls.Add(Me.AxixY2Minor)
        Me.GroupBox7.Controls.Add(Me.AxixY2MajorMark)
        Me.GroupBox7.Controls.Add(Me.AxixY2MinorMark)
        Me.GroupBox7.Location = New System.Drawing.Point(624, 8)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(240, 158)
        Me.GroupBox7.TabIndex = 80
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Y2轴"
        '
        'Label31
        '
        Me.Label31.Location = New System.Drawing.Point(8, 24)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(72, 20)
        Me.Label31.TabIndex = 81
        Me.Label31.Text = "大小："
        '
        'MarkSize
        '
        Me.MarkSize.Location = New System.Drawing.Point(82, 20)
        Me.MarkSize.Name = "MarkSize"
        Me.MarkSize.Size = New System.Drawing.Size(150, 21)
        Me.MarkSize.TabIndex = 82
        '
        'Label32
        '
        Me.Label32.Location = New System.Drawing.Point(8, 50)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(72, 20)
        Me.Label32.TabIndex = 83
        Me.Label32.Text = "背景色："
        '
        'MarkBackColor
        '
        Me.MarkBackColor.Location = New System.Drawing.Point(82, 46)
        Me.MarkBackColor.Name = "MarkBackColor"
        Me.MarkBackColor.Size = New System.Drawing.Size(150, 21)
        Me.MarkBackColor.TabIndex = 84
        Me.MarkBackColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(8, 76)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(72, 20)
        Me.Label15.TabIndex = 85
        Me.Label15.Text = "前景色："
        '
        'MarkForeColor
        '
        Me.MarkForeColor.Location = New System.Drawing.Point(82, 72)
        Me.MarkForeColor.Name = "MarkForeColor"
        Me.MarkForeColor.Size = New System.Drawing.Size(150, 21)
        Me.MarkForeColor.TabIndex = 86
        Me.MarkForeColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.Label31)
        Me.GroupBox8.Controls.Add(Me.MarkSize)
        Me.GroupBox8.Controls.Add(Me.Label32)
        Me.GroupBox8.Controls.Add(Me.MarkBackColor)
        Me.GroupBox8.Controls.Add(Me.Label15)
        Me.GroupBox8.Controls.Add(Me.MarkForeColor)
        Me.GroupBox8.Location = New System.Drawing.Point(624, 210)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(240, 106)
        Me.GroupBox8.TabIndex = 87
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "数据点标记"
        '
        'frmBuildChart
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(872, 420)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.groupbox111)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox7)
        Me.Controls.Add(Me.GroupBox8)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmBuildChart"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "图表"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.groupbox111.ResumeLayout(False)
        Me.groupbox111.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents chkVisual As System.Windows.Forms.CheckBox
    Friend WithEvents chkInverted As System.Windows.Forms.CheckBox
    Friend WithEvents BarClusterWidth As System.Windows.Forms.NumericUpDown
    Friend WithEvents lstYType As System.Windows.Forms.ComboBox
    Friend WithEvents lstY As CustomCheckedComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lstX As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Private WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents AnnoRotation As System.Windows.Forms.NumericUpDown
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents chkStacked As System.Windows.Forms.CheckBox
    Friend WithEvents chkLabel As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents AxisXText As System.Windows.Forms.TextBox
    Friend WithEvents AnnoFormatString As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents AxixYMajor As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents AxisYMax As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents AxixYMinor As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents AxisYMin As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents AxixYMinorMark As System.Windows.Forms.CheckBox
    Friend WithEvents AxixYMajorG As System.Windows.Forms.CheckBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents chkLegendVisible As System.Windows.Forms.CheckBox
    Friend WithEvents lstLegendCompass As System.Windows.Forms.ComboBox
    Friend WithEvents FooterText As System.Windows.Forms.TextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents HeaderText As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents LegendText As System.Windows.Forms.TextBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents AxisYText As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents FitType As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents AxixXMajorGrid As System.Windows.Forms.CheckBox
    Friend WithEvents AxixXMinorGrid As System.Windows.Forms.CheckBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents AxisXMin As System.Windows.Forms.NumericUpDown
    Friend WithEvents AxixXMajor As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents AxixXMinor As System.Windows.Forms.NumericUpDown
    Friend WithEvents AxisXMax As System.Windows.Forms.NumericUpDown
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents groupbox111 As System.Windows.Forms.GroupBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents AxixY2MajorMark As System.Windows.Forms.CheckBox
    Friend WithEvents AxixY2MinorMark As System.Windows.Forms.CheckBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents AxisY2Min As System.Windows.Forms.NumericUpDown
    Friend WithEvents AxixY2Major As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents AxixY2Minor As System.Windows.Forms.NumericUpDown
    Friend WithEvents AxisY2Max As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents FitType2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents AxisY2Text As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents lstY2 As CustomCheckedComboBox
    Private WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents BarClusterWidth2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkStacked2 As System.Windows.Forms.CheckBox
    Friend WithEvents lstY2Type As System.Windows.Forms.ComboBox
    Friend WithEvents chkLabel2 As System.Windows.Forms.CheckBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents MarkSize As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents MarkBackColor As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents MarkForeColor As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
End Class
