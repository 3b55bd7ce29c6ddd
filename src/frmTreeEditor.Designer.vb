<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTreeEditor

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents txtNodeText As System.Windows.Forms.TextBox
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnAddChild As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnUp As System.Windows.Forms.Button
    Friend WithEvents btnDown As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TreeView1 = New System.Windows.Forms.TreeView()
        Me.txtNodeText = New System.Windows.Forms.TextBox()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.btnAddChild = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnUp = New System.Windows.Forms.Button()
        Me.btnDown = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'TreeView1
        '
        Me.TreeView1.HideSelection = False
        Me.TreeView1.Location = New System.Drawing.Point(12, 12)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.Size = New System.Drawing.Size(250, 300)
        Me.TreeView1.TabIndex = 0
        '
        'txtNodeText
        '
        Me.txtNodeText.Location = New System.Drawing.Point(12, 318)
        Me.txtNodeText.Name = "txtNodeText"
        Me.txtNodeText.Size = New System.Drawing.Size(250, 21)
        Me.txtNodeText.TabIndex = 1
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(272, 12)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(80, 25)
        Me.btnAdd.TabIndex = 2
        Me.btnAdd.Text = "增加"
        '
        'btnAddChild
        '
        Me.btnAddChild.Location = New System.Drawing.Point(272, 41)
        Me.btnAddChild.Name = "btnAddChild"
        Me.btnAddChild.Size = New System.Drawing.Size(80, 25)
        Me.btnAddChild.TabIndex = 3
        Me.btnAddChild.Text = "增加子节点"
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(272, 70)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(80, 25)
        Me.btnDelete.TabIndex = 4
        Me.btnDelete.Text = "删除"
        '
        'btnUp
        '
        Me.btnUp.Location = New System.Drawing.Point(272, 99)
        Me.btnUp.Name = "btnUp"
        Me.btnUp.Size = New System.Drawing.Size(80, 25)
        Me.btnUp.TabIndex = 5
        Me.btnUp.Text = "上移"
        '
        'btnDown
        '
        Me.btnDown.Location = New System.Drawing.Point(272, 128)
        Me.btnDown.Name = "btnDown"
        Me.btnDown.Size = New System.Drawing.Size(80, 25)
        Me.btnDown.TabIndex = 6
        Me.btnDown.Text = "下移"
        '
        'frmTreeEditor
        '
        Me.ClientSize = New System.Drawing.Size(364, 350)
        Me.Controls.Add(Me.TreeView1)
        Me.Controls.Add(Me.txtNodeText)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.btnAddChild)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnUp)
        Me.Controls.Add(Me.btnDown)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmTreeEditor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "编辑节点"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
