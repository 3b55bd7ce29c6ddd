<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProjectProperty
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.C1DockingTab1 = New C1.Win.C1Command.C1DockingTab()
        Me.C1DockingTabPage1 = New C1.Win.C1Command.C1DockingTabPage()
        Me.PropertyGrid1 = New System.Windows.Forms.PropertyGrid()
        Me.C1DockingTabPage2 = New C1.Win.C1Command.C1DockingTabPage()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.PropertyGrid2 = New System.Windows.Forms.PropertyGrid()
        Me.txtCode2 = New System.Windows.Forms.RichTextBox()
        Me.C1DockingTabPage3 = New C1.Win.C1Command.C1DockingTabPage()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.PropertyGrid3 = New System.Windows.Forms.PropertyGrid()
        Me.txtCode3 = New System.Windows.Forms.RichTextBox()
        Me.C1DockingTabPage4 = New C1.Win.C1Command.C1DockingTabPage()
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer()
        Me.PropertyGrid4 = New System.Windows.Forms.PropertyGrid()
        Me.txtCode4 = New System.Windows.Forms.RichTextBox()
        Me.C1DockingTabPage5 = New C1.Win.C1Command.C1DockingTabPage()
        Me.PropertyGrid6 = New System.Windows.Forms.PropertyGrid()
        Me.C1DockingTabPage6 = New C1.Win.C1Command.C1DockingTabPage()
        Me.SplitContainer4 = New System.Windows.Forms.SplitContainer()
        Me.PropertyGrid5 = New System.Windows.Forms.PropertyGrid()
        Me.txtCode5 = New System.Windows.Forms.RichTextBox()
        Me.C1DockingTabPage7 = New C1.Win.C1Command.C1DockingTabPage()
        Me.SplitContainer5 = New System.Windows.Forms.SplitContainer()
        Me.PropertyGrid7 = New System.Windows.Forms.PropertyGrid()
        Me.txtCode7 = New System.Windows.Forms.RichTextBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.C1DockingTab1.SuspendLayout()
        Me.C1DockingTabPage1.SuspendLayout()
        Me.C1DockingTabPage2.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.C1DockingTabPage3.SuspendLayout()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.C1DockingTabPage4.SuspendLayout()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        Me.C1DockingTabPage5.SuspendLayout()
        Me.C1DockingTabPage6.SuspendLayout()
        Me.SplitContainer4.Panel1.SuspendLayout()
        Me.SplitContainer4.Panel2.SuspendLayout()
        Me.SplitContainer4.SuspendLayout()
        Me.C1DockingTabPage7.SuspendLayout()
        Me.SplitContainer5.Panel1.SuspendLayout()
        Me.SplitContainer5.Panel2.SuspendLayout()
        Me.SplitContainer5.SuspendLayout()
        Me.SuspendLayout()
        '
        'C1DockingTab1
        '
        Me.C1DockingTab1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.C1DockingTab1.Controls.Add(Me.C1DockingTabPage1)
        Me.C1DockingTab1.Controls.Add(Me.C1DockingTabPage2)
        Me.C1DockingTab1.Controls.Add(Me.C1DockingTabPage3)
        Me.C1DockingTab1.Controls.Add(Me.C1DockingTabPage4)
        Me.C1DockingTab1.Controls.Add(Me.C1DockingTabPage5)
        Me.C1DockingTab1.Controls.Add(Me.C1DockingTabPage6)
        Me.C1DockingTab1.Controls.Add(Me.C1DockingTabPage7)
        Me.C1DockingTab1.Location = New System.Drawing.Point(12, 12)
        Me.C1DockingTab1.Name = "C1DockingTab1"
        Me.C1DockingTab1.Size = New System.Drawing.Size(560, 420)
        Me.C1DockingTab1.TabIndex = 0
        '
        'C1DockingTabPage1
        '
        Me.C1DockingTabPage1.Controls.Add(Me.PropertyGrid1)
        Me.C1DockingTabPage1.Name = "C1DockingTabPage1"
        Me.C1DockingTabPage1.Text = "界面"
        '
        'PropertyGrid1
        '
        Me.PropertyGrid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PropertyGrid1.Name = "PropertyGrid1"
        Me.PropertyGrid1.PropertySort = System.Windows.Forms.PropertySort.Categorized
        Me.PropertyGrid1.TabIndex = 0
        '
        'C1DockingTabPage2
        '
        Me.C1DockingTabPage2.Controls.Add(Me.SplitContainer1)
        Me.C1DockingTabPage2.Name = "C1DockingTabPage2"
        Me.C1DockingTabPage2.Text = "项目事件"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Panel1.Controls.Add(Me.PropertyGrid2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txtCode2)
        Me.SplitContainer1.Size = New System.Drawing.Size(552, 394)
        Me.SplitContainer1.SplitterDistance = 300
        Me.SplitContainer1.TabIndex = 0
        '
        'PropertyGrid2
        '
        Me.PropertyGrid2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PropertyGrid2.Name = "PropertyGrid2"
        Me.PropertyGrid2.PropertySort = System.Windows.Forms.PropertySort.Categorized
        Me.PropertyGrid2.TabIndex = 0
        '
        'txtCode2
        '
        Me.txtCode2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtCode2.Name = "txtCode2"
        Me.txtCode2.ReadOnly = True
        Me.txtCode2.TabIndex = 1
        Me.txtCode2.Text = ""
        '
        'C1DockingTabPage3
        '
        Me.C1DockingTabPage3.Controls.Add(Me.SplitContainer2)
        Me.C1DockingTabPage3.Name = "C1DockingTabPage3"
        Me.C1DockingTabPage3.Text = "表事件"
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Panel1.Controls.Add(Me.PropertyGrid3)
        Me.SplitContainer2.Panel2.Controls.Add(Me.txtCode3)
        Me.SplitContainer2.Size = New System.Drawing.Size(552, 394)
        Me.SplitContainer2.SplitterDistance = 300
        Me.SplitContainer2.TabIndex = 0
        '
        'PropertyGrid3
        '
        Me.PropertyGrid3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PropertyGrid3.Name = "PropertyGrid3"
        Me.PropertyGrid3.PropertySort = System.Windows.Forms.PropertySort.Categorized
        Me.PropertyGrid3.TabIndex = 0
        '
        'txtCode3
        '
        Me.txtCode3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtCode3.Name = "txtCode3"
        Me.txtCode3.ReadOnly = True
        Me.txtCode3.TabIndex = 1
        Me.txtCode3.Text = ""
        '
        'C1DockingTabPage4
        '
        Me.C1DockingTabPage4.Controls.Add(Me.SplitContainer3)
        Me.C1DockingTabPage4.Name = "C1DockingTabPage4"
        Me.C1DockingTabPage4.Text = "报表事件"
        '
        'SplitContainer3
        '
        Me.SplitContainer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer3.Name = "SplitContainer3"
        Me.SplitContainer3.Panel1.Controls.Add(Me.PropertyGrid4)
        Me.SplitContainer3.Panel2.Controls.Add(Me.txtCode4)
        Me.SplitContainer3.Size = New System.Drawing.Size(552, 394)
        Me.SplitContainer3.SplitterDistance = 300
        Me.SplitContainer3.TabIndex = 0
        '
        'PropertyGrid4
        '
        Me.PropertyGrid4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PropertyGrid4.Name = "PropertyGrid4"
        Me.PropertyGrid4.PropertySort = System.Windows.Forms.PropertySort.Categorized
        Me.PropertyGrid4.TabIndex = 0
        '
        'txtCode4
        '
        Me.txtCode4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtCode4.Name = "txtCode4"
        Me.txtCode4.ReadOnly = True
        Me.txtCode4.TabIndex = 1
        Me.txtCode4.Text = ""
        '
        'C1DockingTabPage5
        '
        Me.C1DockingTabPage5.Controls.Add(Me.PropertyGrid6)
        Me.C1DockingTabPage5.Name = "C1DockingTabPage5"
        Me.C1DockingTabPage5.Text = "开发"
        '
        'PropertyGrid6
        '
        Me.PropertyGrid6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PropertyGrid6.Name = "PropertyGrid6"
        Me.PropertyGrid6.PropertySort = System.Windows.Forms.PropertySort.Categorized
        Me.PropertyGrid6.TabIndex = 0
        '
        'C1DockingTabPage6
        '
        Me.C1DockingTabPage6.Controls.Add(Me.SplitContainer4)
        Me.C1DockingTabPage6.Name = "C1DockingTabPage6"
        Me.C1DockingTabPage6.Text = "监视器"
        '
        'SplitContainer4
        '
        Me.SplitContainer4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer4.Name = "SplitContainer4"
        Me.SplitContainer4.Panel1.Controls.Add(Me.PropertyGrid5)
        Me.SplitContainer4.Panel2.Controls.Add(Me.txtCode5)
        Me.SplitContainer4.Size = New System.Drawing.Size(552, 394)
        Me.SplitContainer4.SplitterDistance = 300
        Me.SplitContainer4.TabIndex = 0
        '
        'PropertyGrid5
        '
        Me.PropertyGrid5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PropertyGrid5.Name = "PropertyGrid5"
        Me.PropertyGrid5.PropertySort = System.Windows.Forms.PropertySort.Categorized
        Me.PropertyGrid5.TabIndex = 0
        '
        'txtCode5
        '
        Me.txtCode5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtCode5.Name = "txtCode5"
        Me.txtCode5.ReadOnly = True
        Me.txtCode5.TabIndex = 1
        Me.txtCode5.Text = ""
        '
        'C1DockingTabPage7
        '
        Me.C1DockingTabPage7.Controls.Add(Me.SplitContainer5)
        Me.C1DockingTabPage7.Name = "C1DockingTabPage7"
        Me.C1DockingTabPage7.Text = "设备"
        '
        'SplitContainer5
        '
        Me.SplitContainer5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer5.Name = "SplitContainer5"
        Me.SplitContainer5.Panel1.Controls.Add(Me.PropertyGrid7)
        Me.SplitContainer5.Panel2.Controls.Add(Me.txtCode7)
        Me.SplitContainer5.Size = New System.Drawing.Size(552, 394)
        Me.SplitContainer5.SplitterDistance = 300
        Me.SplitContainer5.TabIndex = 0
        '
        'PropertyGrid7
        '
        Me.PropertyGrid7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PropertyGrid7.Name = "PropertyGrid7"
        Me.PropertyGrid7.PropertySort = System.Windows.Forms.PropertySort.Categorized
        Me.PropertyGrid7.TabIndex = 0
        '
        'txtCode7
        '
        Me.txtCode7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtCode7.Name = "txtCode7"
        Me.txtCode7.ReadOnly = True
        Me.txtCode7.TabIndex = 1
        Me.txtCode7.Text = ""
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(416, 440)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "确定"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(497, 440)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "取消"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmProjectProperty
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(584, 475)
        Me.Controls.Add(Me.C1DockingTab1)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.MinimizeBox = False
        Me.Name = "frmProjectProperty"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "项目属性"
        Me.C1DockingTab1.ResumeLayout(False)
        Me.C1DockingTabPage1.ResumeLayout(False)
        Me.C1DockingTabPage2.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.C1DockingTabPage3.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.ResumeLayout(False)
        Me.C1DockingTabPage4.ResumeLayout(False)
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        Me.SplitContainer3.ResumeLayout(False)
        Me.C1DockingTabPage5.ResumeLayout(False)
        Me.C1DockingTabPage6.ResumeLayout(False)
        Me.SplitContainer4.Panel1.ResumeLayout(False)
        Me.SplitContainer4.Panel2.ResumeLayout(False)
        Me.SplitContainer4.ResumeLayout(False)
        Me.C1DockingTabPage7.ResumeLayout(False)
        Me.SplitContainer5.Panel1.ResumeLayout(False)
        Me.SplitContainer5.Panel2.ResumeLayout(False)
        Me.SplitContainer5.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub


    Friend WithEvents PropertyGrid1 As System.Windows.Forms.PropertyGrid
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents C1DockingTab1 As C1.Win.C1Command.C1DockingTab
    Friend WithEvents C1DockingTabPage1 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents C1DockingTabPage2 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents PropertyGrid2 As System.Windows.Forms.PropertyGrid
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents txtCode2 As System.Windows.Forms.RichTextBox
    Friend WithEvents C1DockingTabPage3 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents PropertyGrid3 As System.Windows.Forms.PropertyGrid
    Friend WithEvents txtCode3 As System.Windows.Forms.RichTextBox
    Friend WithEvents C1DockingTabPage4 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents SplitContainer3 As System.Windows.Forms.SplitContainer
    Friend WithEvents PropertyGrid4 As System.Windows.Forms.PropertyGrid
    Friend WithEvents txtCode4 As System.Windows.Forms.RichTextBox
    Friend WithEvents C1DockingTabPage5 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents PropertyGrid6 As System.Windows.Forms.PropertyGrid
    Friend WithEvents C1DockingTabPage6 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents SplitContainer4 As System.Windows.Forms.SplitContainer
    Friend WithEvents PropertyGrid5 As System.Windows.Forms.PropertyGrid
    Friend WithEvents txtCode5 As System.Windows.Forms.RichTextBox
    Friend WithEvents C1DockingTabPage7 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents SplitContainer5 As System.Windows.Forms.SplitContainer
    Friend WithEvents PropertyGrid7 As System.Windows.Forms.PropertyGrid
    Friend WithEvents txtCode7 As System.Windows.Forms.RichTextBox
End Class
