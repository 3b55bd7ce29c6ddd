Option Compare Text
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMergeFromText
    Inherits System.Windows.Forms.Form

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Grid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents txtSeparator As System.Windows.Forms.TextBox
    Friend WithEvents Custom As System.Windows.Forms.RadioButton
    Friend WithEvents Comma As System.Windows.Forms.RadioButton
    Friend WithEvents Tab As System.Windows.Forms.RadioButton
    Friend WithEvents dlg As OpenFileDialog
    Friend WithEvents IgnorePrimaryKey As System.Windows.Forms.RadioButton
    Friend WithEvents SkipExistRow As System.Windows.Forms.RadioButton
    Friend WithEvents UpdateExistRow As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.dlg = New System.Windows.Forms.OpenFileDialog()
        Me.Tab = New System.Windows.Forms.RadioButton()
        Me.Comma = New System.Windows.Forms.RadioButton()
        Me.Custom = New System.Windows.Forms.RadioButton()
        Me.txtSeparator = New System.Windows.Forms.TextBox()
        Me.Grid = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.UpdateExistRow = New System.Windows.Forms.RadioButton()
        Me.SkipExistRow = New System.Windows.Forms.RadioButton()
        Me.IgnorePrimaryKey = New System.Windows.Forms.RadioButton()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dlg
        '
        Me.dlg.Filter = "文本文件(*.txt;*.csv)|*.txt;*.csv|所有文件(*.*)|*.*"
        '
        'Tab
        '
        Me.Tab.AutoSize = True
        Me.Tab.Checked = True
        Me.Tab.Location = New System.Drawing.Point(12, 14)
        Me.Tab.Name = "Tab"
        Me.Tab.Size = New System.Drawing.Size(56, 16)
        Me.Tab.TabIndex = 0
        Me.Tab.TabStop = True
        Me.Tab.Text = "制表符"
        Me.Tab.UseVisualStyleBackColor = True
        '
        'Comma
        '
        Me.Comma.AutoSize = True
        Me.Comma.Location = New System.Drawing.Point(88, 14)
        Me.Comma.Name = "Comma"
        Me.Comma.Size = New System.Drawing.Size(44, 16)
        Me.Comma.TabIndex = 1
        Me.Comma.Text = "逗号"
        Me.Comma.UseVisualStyleBackColor = True
        '
        'Custom
        '
        Me.Custom.AutoSize = True
        Me.Custom.Location = New System.Drawing.Point(152, 14)
        Me.Custom.Name = "Custom"
        Me.Custom.Size = New System.Drawing.Size(44, 16)
        Me.Custom.TabIndex = 2
        Me.Custom.Text = "其他"
        Me.Custom.UseVisualStyleBackColor = True
        '
        'txtSeparator
        '
        Me.txtSeparator.Location = New System.Drawing.Point(204, 11)
        Me.txtSeparator.Name = "txtSeparator"
        Me.txtSeparator.Size = New System.Drawing.Size(40, 21)
        Me.txtSeparator.TabIndex = 3
        '
        'Grid
        '
        Me.Grid.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.Grid.Location = New System.Drawing.Point(12, 40)
        Me.Grid.Name = "Grid"
        Me.Grid.Size = New System.Drawing.Size(496, 250)
        Me.Grid.TabIndex = 4
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.GroupBox1.Controls.Add(Me.UpdateExistRow)
        Me.GroupBox1.Controls.Add(Me.SkipExistRow)
        Me.GroupBox1.Controls.Add(Me.IgnorePrimaryKey)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 298)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(496, 44)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "已有行的处理"
        '
        'UpdateExistRow
        '
        Me.UpdateExistRow.AutoSize = True
        Me.UpdateExistRow.Checked = True
        Me.UpdateExistRow.Location = New System.Drawing.Point(12, 18)
        Me.UpdateExistRow.Name = "UpdateExistRow"
        Me.UpdateExistRow.Size = New System.Drawing.Size(80, 16)
        Me.UpdateExistRow.TabIndex = 0
        Me.UpdateExistRow.TabStop = True
        Me.UpdateExistRow.Text = "更新已有行"
        Me.UpdateExistRow.UseVisualStyleBackColor = True
        '
        'SkipExistRow
        '
        Me.SkipExistRow.AutoSize = True
        Me.SkipExistRow.Location = New System.Drawing.Point(112, 18)
        Me.SkipExistRow.Name = "SkipExistRow"
        Me.SkipExistRow.Size = New System.Drawing.Size(80, 16)
        Me.SkipExistRow.TabIndex = 1
        Me.SkipExistRow.Text = "跳过已有行"
        Me.SkipExistRow.UseVisualStyleBackColor = True
        '
        'IgnorePrimaryKey
        '
        Me.IgnorePrimaryKey.AutoSize = True
        Me.IgnorePrimaryKey.Location = New System.Drawing.Point(212, 18)
        Me.IgnorePrimaryKey.Name = "IgnorePrimaryKey"
        Me.IgnorePrimaryKey.Size = New System.Drawing.Size(68, 16)
        Me.IgnorePrimaryKey.TabIndex = 2
        Me.IgnorePrimaryKey.Text = "忽略主键"
        Me.IgnorePrimaryKey.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.Button1.Location = New System.Drawing.Point(352, 350)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 6
        Me.Button1.Text = "确定"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.Button2.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button2.Location = New System.Drawing.Point(433, 350)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 23)
        Me.Button2.TabIndex = 7
        Me.Button2.Text = "取消"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'frmMergeFromText
        '
        Me.AcceptButton = Me.Button1
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Button2
        Me.ClientSize = New System.Drawing.Size(520, 385)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Grid)
        Me.Controls.Add(Me.txtSeparator)
        Me.Controls.Add(Me.Custom)
        Me.Controls.Add(Me.Comma)
        Me.Controls.Add(Me.Tab)
        Me.MinimizeBox = False
        Me.Name = "frmMergeFromText"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "从文本文件合并"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
