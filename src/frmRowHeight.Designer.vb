<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRowHeight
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

    Friend WithEvents CheckedListBox1 As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkSameHeight As System.Windows.Forms.CheckBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents EnterRowHeight As System.Windows.Forms.RadioButton
    Friend WithEvents AutoRowHeight As System.Windows.Forms.RadioButton
    Friend WithEvents txtRowHeight As System.Windows.Forms.TextBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.EnterRowHeight = New System.Windows.Forms.RadioButton
        Me.txtRowHeight = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.AutoRowHeight = New System.Windows.Forms.RadioButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.CheckedListBox1 = New System.Windows.Forms.CheckedListBox
        Me.chkSameHeight = New System.Windows.Forms.CheckBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'EnterRowHeight
        '
        Me.EnterRowHeight.Location = New System.Drawing.Point(12, 12)
        Me.EnterRowHeight.Name = "EnterRowHeight"
        Me.EnterRowHeight.Size = New System.Drawing.Size(80, 16)
        Me.EnterRowHeight.TabIndex = 0
        Me.EnterRowHeight.Text = "指定行高"
        Me.EnterRowHeight.Checked = True
        '
        'txtRowHeight
        '
        Me.txtRowHeight.Location = New System.Drawing.Point(98, 10)
        Me.txtRowHeight.Name = "txtRowHeight"
        Me.txtRowHeight.Size = New System.Drawing.Size(80, 21)
        Me.txtRowHeight.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(184, 13)
        Me.Label2.Name = "Label2"
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "像素"
        '
        'AutoRowHeight
        '
        Me.AutoRowHeight.Location = New System.Drawing.Point(12, 40)
        Me.AutoRowHeight.Name = "AutoRowHeight"
        Me.AutoRowHeight.Size = New System.Drawing.Size(120, 16)
        Me.AutoRowHeight.TabIndex = 3
        Me.AutoRowHeight.Text = "自动调整行高"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 64)
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "根据以下列的内容调整："
        '
        'CheckedListBox1
        '
        Me.CheckedListBox1.Location = New System.Drawing.Point(12, 82)
        Me.CheckedListBox1.Name = "CheckedListBox1"
        Me.CheckedListBox1.Size = New System.Drawing.Size(260, 132)
        Me.CheckedListBox1.TabIndex = 5
        Me.CheckedListBox1.CheckOnClick = True
        '
        'chkSameHeight
        '
        Me.chkSameHeight.Location = New System.Drawing.Point(12, 222)
        Me.chkSameHeight.Name = "chkSameHeight"
        Me.chkSameHeight.Size = New System.Drawing.Size(120, 16)
        Me.chkSameHeight.TabIndex = 6
        Me.chkSameHeight.Text = "所有行等高"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(116, 246)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.TabIndex = 7
        Me.btnOK.Text = "确定"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(197, 246)
        Me.Button2.Name = "Button2"
        Me.Button2.TabIndex = 8
        Me.Button2.Text = "取消"
        '
        'frmRowHeight
        '
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.Button2
        Me.ClientSize = New System.Drawing.Size(284, 281)
        Me.Controls.Add(Me.EnterRowHeight)
        Me.Controls.Add(Me.txtRowHeight)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.AutoRowHeight)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.CheckedListBox1)
        Me.Controls.Add(Me.chkSameHeight)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.Button2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRowHeight"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "行高"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
