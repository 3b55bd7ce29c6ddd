Option Compare Text

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInsertControl

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.rdoTextBox = New System.Windows.Forms.RadioButton()
        Me.rdoDateTimePicker = New System.Windows.Forms.RadioButton()
        Me.rdoNumericComboBox = New System.Windows.Forms.RadioButton()
        Me.rdoCheckBox = New System.Windows.Forms.RadioButton()
        Me.rdoComboBox = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.WithLabel = New System.Windows.Forms.CheckBox()
        Me.WithColon = New System.Windows.Forms.CheckBox()
        Me.WithCaption = New System.Windows.Forms.CheckBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rdoTextBox)
        Me.GroupBox1.Controls.Add(Me.rdoDateTimePicker)
        Me.GroupBox1.Controls.Add(Me.rdoNumericComboBox)
        Me.GroupBox1.Controls.Add(Me.rdoCheckBox)
        Me.GroupBox1.Controls.Add(Me.rdoComboBox)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(150, 160)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.Text = "控件类型"
        '
        'rdoTextBox
        '
        Me.rdoTextBox.Checked = True
        Me.rdoTextBox.Location = New System.Drawing.Point(15, 22)
        Me.rdoTextBox.Name = "rdoTextBox"
        Me.rdoTextBox.Size = New System.Drawing.Size(120, 24)
        Me.rdoTextBox.TabIndex = 0
        Me.rdoTextBox.TabStop = True
        Me.rdoTextBox.Text = "文本框"
        '
        'rdoDateTimePicker
        '
        Me.rdoDateTimePicker.Location = New System.Drawing.Point(15, 48)
        Me.rdoDateTimePicker.Name = "rdoDateTimePicker"
        Me.rdoDateTimePicker.Size = New System.Drawing.Size(120, 24)
        Me.rdoDateTimePicker.TabIndex = 1
        Me.rdoDateTimePicker.Text = "日期框"
        '
        'rdoNumericComboBox
        '
        Me.rdoNumericComboBox.Location = New System.Drawing.Point(15, 74)
        Me.rdoNumericComboBox.Name = "rdoNumericComboBox"
        Me.rdoNumericComboBox.Size = New System.Drawing.Size(120, 24)
        Me.rdoNumericComboBox.TabIndex = 2
        Me.rdoNumericComboBox.Text = "数值框"
        '
        'rdoCheckBox
        '
        Me.rdoCheckBox.Location = New System.Drawing.Point(15, 100)
        Me.rdoCheckBox.Name = "rdoCheckBox"
        Me.rdoCheckBox.Size = New System.Drawing.Size(120, 24)
        Me.rdoCheckBox.TabIndex = 3
        Me.rdoCheckBox.Text = "复选框"
        '
        'rdoComboBox
        '
        Me.rdoComboBox.Location = New System.Drawing.Point(15, 126)
        Me.rdoComboBox.Name = "rdoComboBox"
        Me.rdoComboBox.Size = New System.Drawing.Size(120, 24)
        Me.rdoComboBox.TabIndex = 4
        Me.rdoComboBox.Text = "组合框"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.WithLabel)
        Me.GroupBox2.Controls.Add(Me.WithColon)
        Me.GroupBox2.Controls.Add(Me.WithCaption)
        Me.GroupBox2.Location = New System.Drawing.Point(172, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(150, 100)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.Text = "标签"
        '
        'WithLabel
        '
        Me.WithLabel.Checked = True
        Me.WithLabel.CheckState = System.Windows.Forms.CheckState.Checked
        Me.WithLabel.Location = New System.Drawing.Point(15, 22)
        Me.WithLabel.Name = "WithLabel"
        Me.WithLabel.Size = New System.Drawing.Size(120, 24)
        Me.WithLabel.TabIndex = 0
        Me.WithLabel.Text = "加上标签"
        '
        'WithColon
        '
        Me.WithColon.Location = New System.Drawing.Point(15, 48)
        Me.WithColon.Name = "WithColon"
        Me.WithColon.Size = New System.Drawing.Size(120, 24)
        Me.WithColon.TabIndex = 1
        Me.WithColon.Text = "标签带冒号"
        '
        'WithCaption
        '
        Me.WithCaption.Checked = True
        Me.WithCaption.CheckState = System.Windows.Forms.CheckState.Checked
        Me.WithCaption.Location = New System.Drawing.Point(15, 74)
        Me.WithCaption.Name = "WithCaption"
        Me.WithCaption.Size = New System.Drawing.Size(120, 24)
        Me.WithCaption.TabIndex = 2
        Me.WithCaption.Text = "用列标题"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(172, 120)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(72, 25)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "确定"
        '
        'Button2
        '
        Me.Button2.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button2.Location = New System.Drawing.Point(250, 120)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(72, 25)
        Me.Button2.TabIndex = 3
        Me.Button2.Text = "取消"
        '
        'frmInsertControl
        '
        Me.AcceptButton = Me.Button1
        Me.CancelButton = Me.Button2
        Me.ClientSize = New System.Drawing.Size(334, 184)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Button2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmInsertControl"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "插入控件"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

End Class
