<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSaveAsExcel
    Inherits System.Windows.Forms.Form

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents chkVisibleOnly As System.Windows.Forms.CheckBox
    Friend WithEvents chkSaveMergedRanges As System.Windows.Forms.CheckBox
    Friend WithEvents chkAsDisplayed As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents chkIncludeRowNumber As System.Windows.Forms.CheckBox

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkVisibleOnly = New System.Windows.Forms.CheckBox()
        Me.chkSaveMergedRanges = New System.Windows.Forms.CheckBox()
        Me.chkAsDisplayed = New System.Windows.Forms.CheckBox()
        Me.chkIncludeRowNumber = New System.Windows.Forms.CheckBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(77, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "工作表名称："
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(95, 12)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(177, 21)
        Me.txtName.TabIndex = 1
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkVisibleOnly)
        Me.GroupBox1.Controls.Add(Me.chkSaveMergedRanges)
        Me.GroupBox1.Controls.Add(Me.chkAsDisplayed)
        Me.GroupBox1.Controls.Add(Me.chkIncludeRowNumber)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 42)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(260, 118)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "选项"
        '
        'chkVisibleOnly
        '
        Me.chkVisibleOnly.AutoSize = True
        Me.chkVisibleOnly.Checked = True
        Me.chkVisibleOnly.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkVisibleOnly.Location = New System.Drawing.Point(12, 20)
        Me.chkVisibleOnly.Name = "chkVisibleOnly"
        Me.chkVisibleOnly.Size = New System.Drawing.Size(120, 16)
        Me.chkVisibleOnly.TabIndex = 0
        Me.chkVisibleOnly.Text = "只保存可见列"
        Me.chkVisibleOnly.UseVisualStyleBackColor = True
        '
        'chkSaveMergedRanges
        '
        Me.chkSaveMergedRanges.AutoSize = True
        Me.chkSaveMergedRanges.Location = New System.Drawing.Point(12, 44)
        Me.chkSaveMergedRanges.Name = "chkSaveMergedRanges"
        Me.chkSaveMergedRanges.Size = New System.Drawing.Size(120, 16)
        Me.chkSaveMergedRanges.TabIndex = 1
        Me.chkSaveMergedRanges.Text = "保存合并的单元格"
        Me.chkSaveMergedRanges.UseVisualStyleBackColor = True
        '
        'chkAsDisplayed
        '
        Me.chkAsDisplayed.AutoSize = True
        Me.chkAsDisplayed.Location = New System.Drawing.Point(12, 68)
        Me.chkAsDisplayed.Name = "chkAsDisplayed"
        Me.chkAsDisplayed.Size = New System.Drawing.Size(120, 16)
        Me.chkAsDisplayed.TabIndex = 2
        Me.chkAsDisplayed.Text = "按显示的格式保存"
        Me.chkAsDisplayed.UseVisualStyleBackColor = True
        '
        'chkIncludeRowNumber
        '
        Me.chkIncludeRowNumber.AutoSize = True
        Me.chkIncludeRowNumber.Location = New System.Drawing.Point(12, 92)
        Me.chkIncludeRowNumber.Name = "chkIncludeRowNumber"
        Me.chkIncludeRowNumber.Size = New System.Drawing.Size(120, 16)
        Me.chkIncludeRowNumber.TabIndex = 3
        Me.chkIncludeRowNumber.Text = "包括行号"
        Me.chkIncludeRowNumber.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(116, 170)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 3
        Me.Button1.Text = "确定"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button2.Location = New System.Drawing.Point(197, 170)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 23)
        Me.Button2.TabIndex = 4
        Me.Button2.Text = "取消"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'frmSaveAsExcel
        '
        Me.AcceptButton = Me.Button1
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Button2
        Me.ClientSize = New System.Drawing.Size(284, 205)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSaveAsExcel"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "另存为Excel文件"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
