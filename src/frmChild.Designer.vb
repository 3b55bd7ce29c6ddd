<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmChild
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents mnuInsertColumn As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents mnuInsertControl As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents btnDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnCopy As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnUndo As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnRedo As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnTabOrder As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnPageSetup As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnAddPage As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDeletePage As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnMovePage As System.Windows.Forms.ToolStripButton
    Friend WithEvents PropertyGrid1 As System.Windows.Forms.PropertyGrid

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.mnuInsertColumn = New System.Windows.Forms.ToolStripDropDownButton()
        Me.mnuInsertControl = New System.Windows.Forms.ToolStripDropDownButton()
        Me.btnDelete = New System.Windows.Forms.ToolStripButton()
        Me.btnCopy = New System.Windows.Forms.ToolStripButton()
        Me.btnUndo = New System.Windows.Forms.ToolStripButton()
        Me.btnRedo = New System.Windows.Forms.ToolStripButton()
        Me.btnTabOrder = New System.Windows.Forms.ToolStripButton()
        Me.btnPageSetup = New System.Windows.Forms.ToolStripButton()
        Me.btnAddPage = New System.Windows.Forms.ToolStripButton()
        Me.btnDeletePage = New System.Windows.Forms.ToolStripButton()
        Me.btnMovePage = New System.Windows.Forms.ToolStripButton()
        Me.PropertyGrid1 = New System.Windows.Forms.PropertyGrid()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuInsertColumn, Me.mnuInsertControl, Me.btnDelete, Me.btnCopy, Me.btnUndo, Me.btnRedo, Me.btnTabOrder, Me.btnPageSetup, Me.btnAddPage, Me.btnDeletePage, Me.btnMovePage})
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.TabIndex = 0
        '
        'mnuInsertColumn
        '
        Me.mnuInsertColumn.Name = "mnuInsertColumn"
        Me.mnuInsertColumn.Text = "插入列"
        '
        'mnuInsertControl
        '
        Me.mnuInsertControl.Name = "mnuInsertControl"
        Me.mnuInsertControl.Text = "插入控件"
        '
        'btnDelete
        '
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Text = "删除"
        '
        'btnCopy
        '
        Me.btnCopy.Name = "btnCopy"
        Me.btnCopy.Text = "复制"
        '
        'btnUndo
        '
        Me.btnUndo.Name = "btnUndo"
        Me.btnUndo.Text = "撤销"
        '
        'btnRedo
        '
        Me.btnRedo.Name = "btnRedo"
        Me.btnRedo.Text = "重做"
        '
        'btnTabOrder
        '
        Me.btnTabOrder.CheckOnClick = True
        Me.btnTabOrder.Name = "btnTabOrder"
        Me.btnTabOrder.Text = "Tab顺序"
        '
        'btnPageSetup
        '
        Me.btnPageSetup.Name = "btnPageSetup"
        Me.btnPageSetup.Text = "页面设置"
        '
        'btnAddPage
        '
        Me.btnAddPage.Name = "btnAddPage"
        Me.btnAddPage.Text = "增加页面"
        '
        'btnDeletePage
        '
        Me.btnDeletePage.Name = "btnDeletePage"
        Me.btnDeletePage.Text = "删除页面"
        '
        'btnMovePage
        '
        Me.btnMovePage.Name = "btnMovePage"
        Me.btnMovePage.Text = "页面前移"
        '
        'PropertyGrid1
        '
        Me.PropertyGrid1.Dock = System.Windows.Forms.DockStyle.Right
        Me.PropertyGrid1.Name = "PropertyGrid1"
        Me.PropertyGrid1.Size = New System.Drawing.Size(240, 441)
        Me.PropertyGrid1.TabIndex = 1
        '
        'frmChild
        '
        Me.ClientSize = New System.Drawing.Size(704, 466)
        Me.Controls.Add(Me.PropertyGrid1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.KeyPreview = True
        Me.Name = "frmChild"
        Me.Text = "窗口设计"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
