<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRebbionPreview
    Inherits C1.Win.C1Ribbon.C1RibbonForm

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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.C1Ribbon1 = New C1.Win.C1Ribbon.C1Ribbon()
        Me.RibbonApplicationMenu1 = Me.C1Ribbon1.ApplicationMenu
        Me.RibbonConfigToolBar1 = Me.C1Ribbon1.ConfigToolBar
        Me.RibbonQat1 = Me.C1Ribbon1.Qat
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.ContextMenuList = New System.Windows.Forms.ComboBox()
        Me.C1CommandHolder1 = New C1.Win.C1Command.C1CommandHolder()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'C1Ribbon1
        '
        Me.C1Ribbon1.Dock = System.Windows.Forms.DockStyle.Top
        Me.C1Ribbon1.Name = "C1Ribbon1"
        Me.C1Ribbon1.Size = New System.Drawing.Size(600, 120)
        '
        'RibbonApplicationMenu1
        '
        Me.RibbonApplicationMenu1.Name = "RibbonApplicationMenu1"
        Me.RibbonApplicationMenu1.Text = "应用程序菜单"
        '
        'RibbonConfigToolBar1
        '
        Me.RibbonConfigToolBar1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.RibbonConfigToolBar1.Name = "RibbonConfigToolBar1"
        '
        'RibbonQat1
        '
        Me.RibbonQat1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        CType(Me.RibbonQat1, System.Windows.Forms.ToolStrip).Items.Add(Me.RibbonApplicationMenu1)
        Me.RibbonQat1.Name = "RibbonQat1"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.ContextMenuList)
        Me.GroupBox1.Controls.Add(Me.LinkLabel1)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 200)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(300, 80)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "快捷菜单"
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Location = New System.Drawing.Point(12, 52)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.TabIndex = 1
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "右键单击此处显示快捷菜单"
        '
        'ContextMenuList
        '
        Me.ContextMenuList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ContextMenuList.Location = New System.Drawing.Point(12, 22)
        Me.ContextMenuList.Name = "ContextMenuList"
        Me.ContextMenuList.Size = New System.Drawing.Size(270, 20)
        Me.ContextMenuList.TabIndex = 0
        '
        'frmRebbionPreview
        '
        Me.ClientSize = New System.Drawing.Size(600, 300)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.RibbonConfigToolBar1)
        Me.Controls.Add(Me.C1Ribbon1)
        Me.Controls.Add(Me.RibbonQat1)
        Me.Name = "frmRebbionPreview"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "功能区预览"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents C1Ribbon1 As C1.Win.C1Ribbon.C1Ribbon
    Friend WithEvents RibbonApplicationMenu1 As C1.Win.C1Ribbon.RibbonApplicationMenu
    Friend WithEvents RibbonConfigToolBar1 As C1.Win.C1Ribbon.RibbonConfigToolBar
    Friend WithEvents RibbonQat1 As C1.Win.C1Ribbon.RibbonQat
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents ContextMenuList As System.Windows.Forms.ComboBox
    Friend WithEvents C1CommandHolder1 As C1.Win.C1Command.C1CommandHolder
End Class
