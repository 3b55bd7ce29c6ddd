Option Compare Text

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ControlHolder
    Inherits System.Windows.Forms.UserControl

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents FocusLabel As System.Windows.Forms.TextBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.FocusLabel = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'FocusLabel
        '
        Me.FocusLabel.Location = New System.Drawing.Point(-100, -100)
        Me.FocusLabel.Name = "FocusLabel"
        Me.FocusLabel.Size = New System.Drawing.Size(10, 21)
        Me.FocusLabel.TabIndex = 0
        '
        'ControlHolder
        '
        Me.Controls.Add(Me.FocusLabel)
        Me.Name = "ControlHolder"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    End Class
