<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMerge
    Inherits System.Windows.Forms.Form

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Grid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents lstTables As System.Windows.Forms.ComboBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents UpdateExistRow As System.Windows.Forms.RadioButton
    Friend WithEvents SkipExistRow As System.Windows.Forms.RadioButton
    Friend WithEvents IgnorePrimaryKey As System.Windows.Forms.RadioButton

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lstTables = New System.Windows.Forms.ComboBox()
        Me.Grid = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.UpdateExistRow = New System.Windows.Forms.RadioButton()
        Me.SkipExistRow = New System.Windows.Forms.RadioButton()
        Me.IgnorePrimaryKey = New System.Windows.Forms.RadioButton()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lstTables
        '
        Me.lstTables.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.lstTables.FormattingEnabled = True
        Me.lstTables.Location = New System.Drawing.Point(12, 11)
        Me.lstTables.Name = "lstTables"
        Me.lstTables.Size = New System.Drawing.Size(200, 20)
        Me.lstTables.TabIndex = 0
        '
        'Grid
        '
        Me.Grid.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.Grid.Location = New System.Drawing.Point(12, 40)
        Me.Grid.Name = "Grid"
        Me.Grid.Size = New System.Drawing.Size(496, 280)
        Me.Grid.TabIndex = 1
        '
        'UpdateExistRow
        '
        Me.UpdateExistRow.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.UpdateExistRow.AutoSize = True
        Me.UpdateExistRow.Checked = True
        Me.UpdateExistRow.TabStop = True
        Me.UpdateExistRow.Location = New System.Drawing.Point(12, 330)
        Me.UpdateExistRow.Name = "UpdateExistRow"
        Me.UpdateExistRow.Size = New System.Drawing.Size(80, 16)
        Me.UpdateExistRow.TabIndex = 2
        Me.UpdateExistRow.Text = "更新已有行"
        Me.UpdateExistRow.UseVisualStyleBackColor = True
        '
        'SkipExistRow
        '
        Me.SkipExistRow.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.SkipExistRow.AutoSize = True
        Me.SkipExistRow.Location = New System.Drawing.Point(112, 330)
        Me.SkipExistRow.Name = "SkipExistRow"
        Me.SkipExistRow.Size = New System.Drawing.Size(80, 16)
        Me.SkipExistRow.TabIndex = 3
        Me.SkipExistRow.Text = "跳过已有行"
        Me.SkipExistRow.UseVisualStyleBackColor = True
        '
        'IgnorePrimaryKey
        '
        Me.IgnorePrimaryKey.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.IgnorePrimaryKey.AutoSize = True
        Me.IgnorePrimaryKey.Location = New System.Drawing.Point(212, 330)
        Me.IgnorePrimaryKey.Name = "IgnorePrimaryKey"
        Me.IgnorePrimaryKey.Size = New System.Drawing.Size(68, 16)
        Me.IgnorePrimaryKey.TabIndex = 4
        Me.IgnorePrimaryKey.Text = "忽略主键"
        Me.IgnorePrimaryKey.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.Button3.Location = New System.Drawing.Point(352, 350)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(75, 23)
        Me.Button3.TabIndex = 5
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
        Me.Button2.TabIndex = 6
        Me.Button2.Text = "取消"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'frmMerge
        '
        Me.AcceptButton = Me.Button3
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Button2
        Me.ClientSize = New System.Drawing.Size(520, 385)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.IgnorePrimaryKey)
        Me.Controls.Add(Me.SkipExistRow)
        Me.Controls.Add(Me.UpdateExistRow)
        Me.Controls.Add(Me.Grid)
        Me.Controls.Add(Me.lstTables)
        Me.MinimizeBox = False
        Me.Name = "frmMerge"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "从外部数据源合并"
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
