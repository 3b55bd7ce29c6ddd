Option Compare Text
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDataRelationEditor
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

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbParentTable As System.Windows.Forms.ComboBox
    Friend WithEvents cmbChildTable As System.Windows.Forms.ComboBox
    Friend WithEvents grdCols As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents CascateUpdate As System.Windows.Forms.CheckBox
    Friend WithEvents btnAccept As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents CascateDelete As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmRelationTable As System.Windows.Forms.ComboBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbParentTable = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmbChildTable = New System.Windows.Forms.ComboBox()
        Me.grdCols = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.CascateUpdate = New System.Windows.Forms.CheckBox()
        Me.CascateDelete = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmRelationTable = New System.Windows.Forms.ComboBox()
        Me.btnAccept = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(36, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "父表:"
        '
        'cmbParentTable
        '
        Me.cmbParentTable.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbParentTable.Location = New System.Drawing.Point(71, 12)
        Me.cmbParentTable.Name = "cmbParentTable"
        Me.cmbParentTable.Size = New System.Drawing.Size(277, 20)
        Me.cmbParentTable.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 41)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(36, 12)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "子表:"
        '
        'cmbChildTable
        '
        Me.cmbChildTable.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbChildTable.Location = New System.Drawing.Point(71, 38)
        Me.cmbChildTable.Name = "cmbChildTable"
        Me.cmbChildTable.Size = New System.Drawing.Size(277, 20)
        Me.cmbChildTable.TabIndex = 3
        '
        'grdCols
        '
        Me.grdCols.Location = New System.Drawing.Point(12, 66)
        Me.grdCols.Name = "grdCols"
        Me.grdCols.Size = New System.Drawing.Size(336, 120)
        Me.grdCols.TabIndex = 4
        '
        'CascateUpdate
        '
        Me.CascateUpdate.AutoSize = True
        Me.CascateUpdate.Location = New System.Drawing.Point(12, 196)
        Me.CascateUpdate.Name = "CascateUpdate"
        Me.CascateUpdate.Size = New System.Drawing.Size(72, 16)
        Me.CascateUpdate.TabIndex = 5
        Me.CascateUpdate.Text = "级联更新"
        '
        'CascateDelete
        '
        Me.CascateDelete.AutoSize = True
        Me.CascateDelete.Location = New System.Drawing.Point(120, 196)
        Me.CascateDelete.Name = "CascateDelete"
        Me.CascateDelete.Size = New System.Drawing.Size(72, 16)
        Me.CascateDelete.TabIndex = 6
        Me.CascateDelete.Text = "级联删除"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 225)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(60, 12)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "关联方向:"
        '
        'cmRelationTable
        '
        Me.cmRelationTable.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmRelationTable.Items.AddRange(New Object() {"父表到子表：子表显示父表当前行的子行", "子表到父表"})
        Me.cmRelationTable.Location = New System.Drawing.Point(83, 222)
        Me.cmRelationTable.Name = "cmRelationTable"
        Me.cmRelationTable.Size = New System.Drawing.Size(265, 20)
        Me.cmRelationTable.TabIndex = 8
        '
        'btnAccept
        '
        Me.btnAccept.Location = New System.Drawing.Point(192, 265)
        Me.btnAccept.Name = "btnAccept"
        Me.btnAccept.Size = New System.Drawing.Size(75, 23)
        Me.btnAccept.TabIndex = 9
        Me.btnAccept.Text = "确定"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(273, 265)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 10
        Me.btnCancel.Text = "取消"
        '
        'frmDataRelationEditor
        '
        Me.AcceptButton = Me.btnAccept
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(360, 300)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnAccept)
        Me.Controls.Add(Me.cmRelationTable)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.CascateDelete)
        Me.Controls.Add(Me.CascateUpdate)
        Me.Controls.Add(Me.grdCols)
        Me.Controls.Add(Me.cmbChildTable)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmbParentTable)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDataRelationEditor"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "关系"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
