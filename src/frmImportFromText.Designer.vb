Option Compare Text
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportFromText
    Inherits System.Windows.Forms.Form

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents txtSeparator As System.Windows.Forms.TextBox
    Friend WithEvents Custom As System.Windows.Forms.RadioButton
    Friend WithEvents Comma As System.Windows.Forms.RadioButton
    Friend WithEvents Tab As System.Windows.Forms.RadioButton
    Friend WithEvents Grid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents dlg As OpenFileDialog
    Friend WithEvents FirstRowIsFixed As System.Windows.Forms.CheckBox
    Friend WithEvents Button3 As System.Windows.Forms.Button

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.dlg = New System.Windows.Forms.OpenFileDialog()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Tab = New System.Windows.Forms.RadioButton()
        Me.Comma = New System.Windows.Forms.RadioButton()
        Me.Custom = New System.Windows.Forms.RadioButton()
        Me.txtSeparator = New System.Windows.Forms.TextBox()
        Me.FirstRowIsFixed = New System.Windows.Forms.CheckBox()
        Me.Grid = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dlg
        '
        Me.dlg.Filter = "文本文件(*.txt;*.csv)|*.txt;*.csv|所有文件(*.*)|*.*"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(12, 10)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(90, 23)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "打开文件..."
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Tab
        '
        Me.Tab.AutoSize = True
        Me.Tab.Checked = True
        Me.Tab.Location = New System.Drawing.Point(112, 14)
        Me.Tab.Name = "Tab"
        Me.Tab.Size = New System.Drawing.Size(56, 16)
        Me.Tab.TabIndex = 1
        Me.Tab.TabStop = True
        Me.Tab.Text = "制表符"
        Me.Tab.UseVisualStyleBackColor = True
        '
        'Comma
        '
        Me.Comma.AutoSize = True
        Me.Comma.Location = New System.Drawing.Point(176, 14)
        Me.Comma.Name = "Comma"
        Me.Comma.Size = New System.Drawing.Size(44, 16)
        Me.Comma.TabIndex = 2
        Me.Comma.Text = "逗号"
        Me.Comma.UseVisualStyleBackColor = True
        '
        'Custom
        '
        Me.Custom.AutoSize = True
        Me.Custom.Location = New System.Drawing.Point(228, 14)
        Me.Custom.Name = "Custom"
        Me.Custom.Size = New System.Drawing.Size(44, 16)
        Me.Custom.TabIndex = 3
        Me.Custom.Text = "其他"
        Me.Custom.UseVisualStyleBackColor = True
        '
        'txtSeparator
        '
        Me.txtSeparator.Location = New System.Drawing.Point(276, 11)
        Me.txtSeparator.Name = "txtSeparator"
        Me.txtSeparator.Size = New System.Drawing.Size(40, 21)
        Me.txtSeparator.TabIndex = 4
        '
        'FirstRowIsFixed
        '
        Me.FirstRowIsFixed.AutoSize = True
        Me.FirstRowIsFixed.Checked = True
        Me.FirstRowIsFixed.CheckState = System.Windows.Forms.CheckState.Checked
        Me.FirstRowIsFixed.Location = New System.Drawing.Point(332, 14)
        Me.FirstRowIsFixed.Name = "FirstRowIsFixed"
        Me.FirstRowIsFixed.Size = New System.Drawing.Size(84, 16)
        Me.FirstRowIsFixed.TabIndex = 5
        Me.FirstRowIsFixed.Text = "首行为列名"
        Me.FirstRowIsFixed.UseVisualStyleBackColor = True
        '
        'Grid
        '
        Me.Grid.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.Grid.Location = New System.Drawing.Point(12, 40)
        Me.Grid.Name = "Grid"
        Me.Grid.Size = New System.Drawing.Size(496, 300)
        Me.Grid.TabIndex = 6
        '
        'Button3
        '
        Me.Button3.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.Button3.Location = New System.Drawing.Point(352, 350)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(75, 23)
        Me.Button3.TabIndex = 7
        Me.Button3.Text = "确定"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.Button2.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button2.Location = New System.Drawing.Point(433, 350)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 23)
        Me.Button2.TabIndex = 8
        Me.Button2.Text = "取消"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'frmImportFromText
        '
        Me.AcceptButton = Me.Button3
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Button2
        Me.ClientSize = New System.Drawing.Size(520, 385)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Grid)
        Me.Controls.Add(Me.FirstRowIsFixed)
        Me.Controls.Add(Me.txtSeparator)
        Me.Controls.Add(Me.Custom)
        Me.Controls.Add(Me.Comma)
        Me.Controls.Add(Me.Tab)
        Me.Controls.Add(Me.Button1)
        Me.MinimizeBox = False
        Me.Name = "frmImportFromText"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "从文本文件导入"
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
