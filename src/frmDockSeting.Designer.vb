Imports System.Windows.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDockSeting
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbDockArea As System.Windows.Forms.ComboBox
    Friend WithEvents chkTitle As System.Windows.Forms.CheckBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents chkAutoOpen As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutoHide As System.Windows.Forms.CheckBox
    Friend WithEvents chkShowCaption As System.Windows.Forms.CheckBox
    Friend WithEvents chkAllowClose As System.Windows.Forms.CheckBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbDockArea = New System.Windows.Forms.ComboBox()
        Me.chkTitle = New System.Windows.Forms.CheckBox()
        Me.chkAutoOpen = New System.Windows.Forms.CheckBox()
        Me.chkAutoHide = New System.Windows.Forms.CheckBox()
        Me.chkShowCaption = New System.Windows.Forms.CheckBox()
        Me.chkAllowClose = New System.Windows.Forms.CheckBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "停靠位置:"
        '
        'cmbDockArea
        '
        Me.cmbDockArea.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDockArea.Items.AddRange(New Object() {"默认", "文档", "左边", "右边", "下边"})
        Me.cmbDockArea.Location = New System.Drawing.Point(83, 12)
        Me.cmbDockArea.Name = "cmbDockArea"
        Me.cmbDockArea.Size = New System.Drawing.Size(165, 20)
        Me.cmbDockArea.TabIndex = 1
        '
        'chkTitle
        '
        Me.chkTitle.AutoSize = True
        Me.chkTitle.Location = New System.Drawing.Point(14, 44)
        Me.chkTitle.Name = "chkTitle"
        Me.chkTitle.Size = New System.Drawing.Size(72, 16)
        Me.chkTitle.TabIndex = 2
        Me.chkTitle.Text = "独立停靠"
        '
        'chkAutoOpen
        '
        Me.chkAutoOpen.AutoSize = True
        Me.chkAutoOpen.Location = New System.Drawing.Point(130, 44)
        Me.chkAutoOpen.Name = "chkAutoOpen"
        Me.chkAutoOpen.Size = New System.Drawing.Size(72, 16)
        Me.chkAutoOpen.TabIndex = 3
        Me.chkAutoOpen.Text = "自动打开"
        '
        'chkAutoHide
        '
        Me.chkAutoHide.AutoSize = True
        Me.chkAutoHide.Location = New System.Drawing.Point(14, 74)
        Me.chkAutoHide.Name = "chkAutoHide"
        Me.chkAutoHide.Size = New System.Drawing.Size(72, 16)
        Me.chkAutoHide.TabIndex = 4
        Me.chkAutoHide.Text = "自动隐藏"
        '
        'chkShowCaption
        '
        Me.chkShowCaption.AutoSize = True
        Me.chkShowCaption.Location = New System.Drawing.Point(130, 74)
        Me.chkShowCaption.Name = "chkShowCaption"
        Me.chkShowCaption.Size = New System.Drawing.Size(72, 16)
        Me.chkShowCaption.TabIndex = 5
        Me.chkShowCaption.Text = "显示标题"
        '
        'chkAllowClose
        '
        Me.chkAllowClose.AutoSize = True
        Me.chkAllowClose.Location = New System.Drawing.Point(14, 104)
        Me.chkAllowClose.Name = "chkAllowClose"
        Me.chkAllowClose.Size = New System.Drawing.Size(72, 16)
        Me.chkAllowClose.TabIndex = 6
        Me.chkAllowClose.Text = "允许关闭"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(92, 155)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 7
        Me.Button1.Text = "确定"
        '
        'Button2
        '
        Me.Button2.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button2.Location = New System.Drawing.Point(173, 155)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 23)
        Me.Button2.TabIndex = 8
        Me.Button2.Text = "取消"
        '
        'frmDockSeting
        '
        Me.AcceptButton = Me.Button1
        Me.CancelButton = Me.Button2
        Me.ClientSize = New System.Drawing.Size(260, 190)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.chkAllowClose)
        Me.Controls.Add(Me.chkShowCaption)
        Me.Controls.Add(Me.chkAutoHide)
        Me.Controls.Add(Me.chkAutoOpen)
        Me.Controls.Add(Me.chkTitle)
        Me.Controls.Add(Me.cmbDockArea)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDockSeting"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "停靠设置"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
