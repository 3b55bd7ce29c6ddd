<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPublish
    Inherits System.Windows.Forms.Form

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtFileName = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtFileIcon = New System.Windows.Forms.TextBox()
        Me.btnSelectIcon = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lstFiles = New System.Windows.Forms.ListBox()
        Me.btnAddFile = New System.Windows.Forms.Button()
        Me.btnAddFolder = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.C1DockingTab1 = New C1.Win.C1Command.C1DockingTab()
        Me.C1DockingTabPage1 = New C1.Win.C1Command.C1DockingTabPage()
        Me.C1DockingTabPage2 = New C1.Win.C1Command.C1DockingTabPage()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtAssemblyTitle = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtAssemblyDescription = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtAssemblyCompany = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtAssemblyProduct = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtAssemblyCopyright = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtAssemblyTrademark = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtAssemblyVersion = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtAssemblyFileVersion = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtSplashFile = New System.Windows.Forms.TextBox()
        Me.btnSelectSplashFile = New System.Windows.Forms.Button()
        Me.chkSystemNenu = New System.Windows.Forms.CheckBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.btnPublish = New System.Windows.Forms.Button()
        Me.C1DockingTab1.SuspendLayout()
        Me.C1DockingTabPage1.SuspendLayout()
        Me.C1DockingTabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "程序文件"
        '
        'txtFileName
        '
        Me.txtFileName.Location = New System.Drawing.Point(90, 12)
        Me.txtFileName.Name = "txtFileName"
        Me.txtFileName.Size = New System.Drawing.Size(330, 21)
        Me.txtFileName.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 42)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "图标"
        '
        'txtFileIcon
        '
        Me.txtFileIcon.Location = New System.Drawing.Point(90, 39)
        Me.txtFileIcon.Name = "txtFileIcon"
        Me.txtFileIcon.Size = New System.Drawing.Size(290, 21)
        Me.txtFileIcon.TabIndex = 1
        '
        'btnSelectIcon
        '
        Me.btnSelectIcon.Location = New System.Drawing.Point(386, 38)
        Me.btnSelectIcon.Name = "btnSelectIcon"
        Me.btnSelectIcon.Size = New System.Drawing.Size(34, 23)
        Me.btnSelectIcon.TabIndex = 2
        Me.btnSelectIcon.Text = "..."
        Me.btnSelectIcon.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 69)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "附带文件"
        '
        'lstFiles
        '
        Me.lstFiles.Location = New System.Drawing.Point(90, 66)
        Me.lstFiles.Name = "lstFiles"
        Me.lstFiles.Size = New System.Drawing.Size(249, 88)
        Me.lstFiles.TabIndex = 3
        '
        'btnAddFile
        '
        Me.btnAddFile.Location = New System.Drawing.Point(345, 66)
        Me.btnAddFile.Name = "btnAddFile"
        Me.btnAddFile.Size = New System.Drawing.Size(75, 23)
        Me.btnAddFile.TabIndex = 4
        Me.btnAddFile.Text = "添加文件"
        Me.btnAddFile.UseVisualStyleBackColor = True
        '
        'btnAddFolder
        '
        Me.btnAddFolder.Location = New System.Drawing.Point(345, 95)
        Me.btnAddFolder.Name = "btnAddFolder"
        Me.btnAddFolder.Size = New System.Drawing.Size(75, 23)
        Me.btnAddFolder.TabIndex = 5
        Me.btnAddFolder.Text = "添加文件夹"
        Me.btnAddFolder.UseVisualStyleBackColor = True
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(345, 124)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(75, 23)
        Me.btnDelete.TabIndex = 6
        Me.btnDelete.Text = "移除"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'C1DockingTab1
        '
        Me.C1DockingTab1.Location = New System.Drawing.Point(12, 164)
        Me.C1DockingTab1.Name = "C1DockingTab1"
        Me.C1DockingTab1.Size = New System.Drawing.Size(408, 250)
        Me.C1DockingTab1.TabIndex = 7
        '
        'C1DockingTabPage1
        '
        Me.C1DockingTabPage1.Name = "C1DockingTabPage1"
        Me.C1DockingTabPage1.Text = "程序集信息"
        '
        'C1DockingTabPage2
        '
        Me.C1DockingTabPage2.Name = "C1DockingTabPage2"
        Me.C1DockingTabPage2.Text = "其他"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(8, 11)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "标题"
        '
        'txtAssemblyTitle
        '
        Me.txtAssemblyTitle.Location = New System.Drawing.Point(80, 8)
        Me.txtAssemblyTitle.Name = "txtAssemblyTitle"
        Me.txtAssemblyTitle.Size = New System.Drawing.Size(300, 21)
        Me.txtAssemblyTitle.TabIndex = 0
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(8, 38)
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "描述"
        '
        'txtAssemblyDescription
        '
        Me.txtAssemblyDescription.Location = New System.Drawing.Point(80, 35)
        Me.txtAssemblyDescription.Name = "txtAssemblyDescription"
        Me.txtAssemblyDescription.Size = New System.Drawing.Size(300, 21)
        Me.txtAssemblyDescription.TabIndex = 1
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(8, 65)
        Me.Label6.Name = "Label6"
        Me.Label6.Text = "公司"
        '
        'txtAssemblyCompany
        '
        Me.txtAssemblyCompany.Location = New System.Drawing.Point(80, 62)
        Me.txtAssemblyCompany.Name = "txtAssemblyCompany"
        Me.txtAssemblyCompany.Size = New System.Drawing.Size(300, 21)
        Me.txtAssemblyCompany.TabIndex = 2
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(8, 92)
        Me.Label7.Name = "Label7"
        Me.Label7.Text = "产品"
        '
        'txtAssemblyProduct
        '
        Me.txtAssemblyProduct.Location = New System.Drawing.Point(80, 89)
        Me.txtAssemblyProduct.Name = "txtAssemblyProduct"
        Me.txtAssemblyProduct.Size = New System.Drawing.Size(300, 21)
        Me.txtAssemblyProduct.TabIndex = 3
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(8, 119)
        Me.Label8.Name = "Label8"
        Me.Label8.Text = "版权"
        '
        'txtAssemblyCopyright
        '
        Me.txtAssemblyCopyright.Location = New System.Drawing.Point(80, 116)
        Me.txtAssemblyCopyright.Name = "txtAssemblyCopyright"
        Me.txtAssemblyCopyright.Size = New System.Drawing.Size(300, 21)
        Me.txtAssemblyCopyright.TabIndex = 4
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(8, 146)
        Me.Label9.Name = "Label9"
        Me.Label9.Text = "商标"
        '
        'txtAssemblyTrademark
        '
        Me.txtAssemblyTrademark.Location = New System.Drawing.Point(80, 143)
        Me.txtAssemblyTrademark.Name = "txtAssemblyTrademark"
        Me.txtAssemblyTrademark.Size = New System.Drawing.Size(300, 21)
        Me.txtAssemblyTrademark.TabIndex = 5
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(8, 173)
        Me.Label10.Name = "Label10"
        Me.Label10.Text = "版本"
        '
        'txtAssemblyVersion
        '
        Me.txtAssemblyVersion.Location = New System.Drawing.Point(80, 170)
        Me.txtAssemblyVersion.Name = "txtAssemblyVersion"
        Me.txtAssemblyVersion.Size = New System.Drawing.Size(300, 21)
        Me.txtAssemblyVersion.TabIndex = 6
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(8, 200)
        Me.Label11.Name = "Label11"
        Me.Label11.Text = "文件版本"
        '
        'txtAssemblyFileVersion
        '
        Me.txtAssemblyFileVersion.Location = New System.Drawing.Point(80, 197)
        Me.txtAssemblyFileVersion.Name = "txtAssemblyFileVersion"
        Me.txtAssemblyFileVersion.Size = New System.Drawing.Size(300, 21)
        Me.txtAssemblyFileVersion.TabIndex = 7
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(8, 11)
        Me.Label12.Name = "Label12"
        Me.Label12.Text = "启动画面"
        '
        'txtSplashFile
        '
        Me.txtSplashFile.Location = New System.Drawing.Point(80, 8)
        Me.txtSplashFile.Name = "txtSplashFile"
        Me.txtSplashFile.Size = New System.Drawing.Size(260, 21)
        Me.txtSplashFile.TabIndex = 0
        '
        'btnSelectSplashFile
        '
        Me.btnSelectSplashFile.Location = New System.Drawing.Point(346, 7)
        Me.btnSelectSplashFile.Name = "btnSelectSplashFile"
        Me.btnSelectSplashFile.Size = New System.Drawing.Size(34, 23)
        Me.btnSelectSplashFile.TabIndex = 1
        Me.btnSelectSplashFile.Text = "..."
        Me.btnSelectSplashFile.UseVisualStyleBackColor = True
        '
        'chkSystemNenu
        '
        Me.chkSystemNenu.AutoSize = True
        Me.chkSystemNenu.Location = New System.Drawing.Point(80, 38)
        Me.chkSystemNenu.Name = "chkSystemNenu"
        Me.chkSystemNenu.TabIndex = 2
        Me.chkSystemNenu.Text = "显示系统菜单"
        Me.chkSystemNenu.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(8, 70)
        Me.Label13.Name = "Label13"
        Me.Label13.Text = "发布后运行程序文件即打开本项目。"
        '
        'btnPublish
        '
        Me.btnPublish.Location = New System.Drawing.Point(345, 424)
        Me.btnPublish.Name = "btnPublish"
        Me.btnPublish.Size = New System.Drawing.Size(75, 23)
        Me.btnPublish.TabIndex = 8
        Me.btnPublish.Text = "发布"
        Me.btnPublish.UseVisualStyleBackColor = True
        Me.C1DockingTabPage1.Controls.Add(Me.Label4)
        Me.C1DockingTabPage1.Controls.Add(Me.txtAssemblyTitle)
        Me.C1DockingTabPage1.Controls.Add(Me.Label5)
        Me.C1DockingTabPage1.Controls.Add(Me.txtAssemblyDescription)
        Me.C1DockingTabPage1.Controls.Add(Me.Label6)
        Me.C1DockingTabPage1.Controls.Add(Me.txtAssemblyCompany)
        Me.C1DockingTabPage1.Controls.Add(Me.Label7)
        Me.C1DockingTabPage1.Controls.Add(Me.txtAssemblyProduct)
        Me.C1DockingTabPage1.Controls.Add(Me.Label8)
        Me.C1DockingTabPage1.Controls.Add(Me.txtAssemblyCopyright)
        Me.C1DockingTabPage1.Controls.Add(Me.Label9)
        Me.C1DockingTabPage1.Controls.Add(Me.txtAssemblyTrademark)
        Me.C1DockingTabPage1.Controls.Add(Me.Label10)
        Me.C1DockingTabPage1.Controls.Add(Me.txtAssemblyVersion)
        Me.C1DockingTabPage1.Controls.Add(Me.Label11)
        Me.C1DockingTabPage1.Controls.Add(Me.txtAssemblyFileVersion)
        Me.C1DockingTabPage2.Controls.Add(Me.Label12)
        Me.C1DockingTabPage2.Controls.Add(Me.txtSplashFile)
        Me.C1DockingTabPage2.Controls.Add(Me.btnSelectSplashFile)
        Me.C1DockingTabPage2.Controls.Add(Me.chkSystemNenu)
        Me.C1DockingTabPage2.Controls.Add(Me.Label13)
        Me.C1DockingTab1.Controls.Add(Me.C1DockingTabPage1)
        Me.C1DockingTab1.Controls.Add(Me.C1DockingTabPage2)
        '
        'frmPublish
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(432, 459)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtFileName)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtFileIcon)
        Me.Controls.Add(Me.btnSelectIcon)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lstFiles)
        Me.Controls.Add(Me.btnAddFile)
        Me.Controls.Add(Me.btnAddFolder)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.C1DockingTab1)
        Me.Controls.Add(Me.btnPublish)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPublish"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "发布项目"
        Me.C1DockingTab1.ResumeLayout(False)
        Me.C1DockingTabPage1.ResumeLayout(False)
        Me.C1DockingTabPage1.PerformLayout()
        Me.C1DockingTabPage2.ResumeLayout(False)
        Me.C1DockingTabPage2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtFileName As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtFileIcon As System.Windows.Forms.TextBox
    Friend WithEvents btnSelectIcon As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnAddFolder As System.Windows.Forms.Button
    Friend WithEvents btnAddFile As System.Windows.Forms.Button
    Friend WithEvents lstFiles As System.Windows.Forms.ListBox
    Friend WithEvents btnPublish As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtAssemblyTitle As System.Windows.Forms.TextBox
    Friend WithEvents C1DockingTab1 As C1.Win.C1Command.C1DockingTab
    Friend WithEvents C1DockingTabPage1 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtAssemblyTrademark As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtAssemblyCopyright As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtAssemblyProduct As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtAssemblyCompany As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtAssemblyDescription As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents C1DockingTabPage2 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents txtSplashFile As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents btnSelectSplashFile As System.Windows.Forms.Button
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtAssemblyFileVersion As System.Windows.Forms.TextBox
    Friend WithEvents txtAssemblyVersion As System.Windows.Forms.TextBox
    Friend WithEvents chkSystemNenu As System.Windows.Forms.CheckBox
End Class
