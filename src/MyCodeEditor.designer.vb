<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MyCodeEditor
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents Editor As Evvivia.MyRichTextBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents EditMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CopyMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CutMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PasteMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UndoMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RedoMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents C1DockingTab1 As C1.Win.C1Command.C1DockingTab
    Friend WithEvents EventPage As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents HelpPage As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents FormPage As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents MenuPage As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents FieldsPage As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents rdoSingle As System.Windows.Forms.RadioButton
    Friend WithEvents rdoDouble As System.Windows.Forms.RadioButton
    Friend WithEvents lstFields As System.Windows.Forms.ListBox
    Friend WithEvents cmbDataTables As System.Windows.Forms.ComboBox
    Friend WithEvents cmbForms As System.Windows.Forms.ComboBox
    Friend WithEvents lstControls As System.Windows.Forms.ListBox
    Friend WithEvents chkDimctl As System.Windows.Forms.CheckBox
    Friend WithEvents chkMenuDim As System.Windows.Forms.CheckBox
    Friend WithEvents MenuTree As System.Windows.Forms.TreeView
    Friend WithEvents chkDirectCtl As System.Windows.Forms.CheckBox
    Friend WithEvents chkMenuDirect As System.Windows.Forms.CheckBox
    Friend WithEvents lstEvents As System.Windows.Forms.ListBox
    Friend WithEvents chkSimple As System.Windows.Forms.CheckBox
    Friend WithEvents refTree As System.Windows.Forms.TreeView
    Friend WithEvents CodePage As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents VarsPage As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents lstVars As System.Windows.Forms.ListBox
    Friend WithEvents rdoCol As System.Windows.Forms.RadioButton
    Friend WithEvents rdoDataCol As System.Windows.Forms.RadioButton
    Friend WithEvents WebBrowser1 As System.Windows.Forms.WebBrowser
    Friend WithEvents lstCode As System.Windows.Forms.ListBox
    Friend WithEvents cmbCode As System.Windows.Forms.ComboBox
    Friend WithEvents WordPage As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents rdoNone As System.Windows.Forms.RadioButton
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents IntelligencePage As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents SplitContainer3 As System.Windows.Forms.SplitContainer
    Friend WithEvents lstDynaItems As Evvivia.tabListBox
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents chkShowDynaHelp As System.Windows.Forms.CheckBox
    Friend WithEvents rdoCommon As System.Windows.Forms.RadioButton
    Friend WithEvents rdoAll As System.Windows.Forms.RadioButton
    Friend WithEvents SelectAllMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SourcePage As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents lstSource As System.Windows.Forms.ListBox
    Friend WithEvents FunctionPage As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents lstFunctions As System.Windows.Forms.ListBox
    Friend WithEvents IndexPage As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents indexTre As System.Windows.Forms.TreeView
    Friend WithEvents indexBox As System.Windows.Forms.TextBox
    Friend WithEvents SplitContainer4 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer5 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer6 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer7 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer8 As System.Windows.Forms.SplitContainer
    Friend WithEvents ConfigPage As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents lstConfigs As System.Windows.Forms.ListBox
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lstControlType As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.Editor = New Evvivia.MyRichTextBox()
        Me.EditMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.UndoMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RedoMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.CutMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PasteMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SelectAllMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.C1DockingTab1 = New C1.Win.C1Command.C1DockingTab()
        Me.EventPage = New C1.Win.C1Command.C1DockingTabPage()
        Me.FormPage = New C1.Win.C1Command.C1DockingTabPage()
        Me.MenuPage = New C1.Win.C1Command.C1DockingTabPage()
        Me.FieldsPage = New C1.Win.C1Command.C1DockingTabPage()
        Me.VarsPage = New C1.Win.C1Command.C1DockingTabPage()
        Me.CodePage = New C1.Win.C1Command.C1DockingTabPage()
        Me.WordPage = New C1.Win.C1Command.C1DockingTabPage()
        Me.IntelligencePage = New C1.Win.C1Command.C1DockingTabPage()
        Me.SourcePage = New C1.Win.C1Command.C1DockingTabPage()
        Me.FunctionPage = New C1.Win.C1Command.C1DockingTabPage()
        Me.IndexPage = New C1.Win.C1Command.C1DockingTabPage()
        Me.ConfigPage = New C1.Win.C1Command.C1DockingTabPage()
        Me.HelpPage = New C1.Win.C1Command.C1DockingTabPage()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer4 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer5 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer6 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer7 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer8 = New System.Windows.Forms.SplitContainer()
        Me.lstEvents = New System.Windows.Forms.ListBox()
        Me.refTree = New System.Windows.Forms.TreeView()
        Me.chkSimple = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbForms = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lstControlType = New System.Windows.Forms.ComboBox()
        Me.lstControls = New System.Windows.Forms.ListBox()
        Me.chkDimctl = New System.Windows.Forms.CheckBox()
        Me.chkDirectCtl = New System.Windows.Forms.CheckBox()
        Me.MenuTree = New System.Windows.Forms.TreeView()
        Me.chkMenuDim = New System.Windows.Forms.CheckBox()
        Me.chkMenuDirect = New System.Windows.Forms.CheckBox()
        Me.cmbDataTables = New System.Windows.Forms.ComboBox()
        Me.lstFields = New System.Windows.Forms.ListBox()
        Me.rdoNone = New System.Windows.Forms.RadioButton()
        Me.rdoSingle = New System.Windows.Forms.RadioButton()
        Me.rdoDouble = New System.Windows.Forms.RadioButton()
        Me.lstVars = New System.Windows.Forms.ListBox()
        Me.rdoCol = New System.Windows.Forms.RadioButton()
        Me.rdoDataCol = New System.Windows.Forms.RadioButton()
        Me.cmbCode = New System.Windows.Forms.ComboBox()
        Me.lstCode = New System.Windows.Forms.ListBox()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.lstDynaItems = New Evvivia.tabListBox()
        Me.rdoCommon = New System.Windows.Forms.RadioButton()
        Me.rdoAll = New System.Windows.Forms.RadioButton()
        Me.lblDescription = New System.Windows.Forms.Label()
        Me.chkShowDynaHelp = New System.Windows.Forms.CheckBox()
        Me.lstSource = New System.Windows.Forms.ListBox()
        Me.lstFunctions = New System.Windows.Forms.ListBox()
        Me.indexBox = New System.Windows.Forms.TextBox()
        Me.indexTre = New System.Windows.Forms.TreeView()
        Me.lstConfigs = New System.Windows.Forms.ListBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        Me.SplitContainer4.Panel1.SuspendLayout()
        Me.SplitContainer4.Panel2.SuspendLayout()
        Me.SplitContainer4.SuspendLayout()
        Me.SplitContainer5.Panel1.SuspendLayout()
        Me.SplitContainer5.Panel2.SuspendLayout()
        Me.SplitContainer5.SuspendLayout()
        Me.SplitContainer6.Panel1.SuspendLayout()
        Me.SplitContainer6.Panel2.SuspendLayout()
        Me.SplitContainer6.SuspendLayout()
        Me.SplitContainer7.Panel1.SuspendLayout()
        Me.SplitContainer7.Panel2.SuspendLayout()
        Me.SplitContainer7.SuspendLayout()
        Me.SplitContainer8.Panel1.SuspendLayout()
        Me.SplitContainer8.Panel2.SuspendLayout()
        Me.SplitContainer8.SuspendLayout()
        Me.EditMenu.SuspendLayout()
        Me.C1DockingTab1.SuspendLayout()
        Me.EventPage.SuspendLayout()
        Me.FormPage.SuspendLayout()
        Me.MenuPage.SuspendLayout()
        Me.FieldsPage.SuspendLayout()
        Me.VarsPage.SuspendLayout()
        Me.CodePage.SuspendLayout()
        Me.WordPage.SuspendLayout()
        Me.IntelligencePage.SuspendLayout()
        Me.SourcePage.SuspendLayout()
        Me.FunctionPage.SuspendLayout()
        Me.IndexPage.SuspendLayout()
        Me.ConfigPage.SuspendLayout()
        Me.HelpPage.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Panel1.Controls.Add(Me.Editor)
        Me.SplitContainer1.Panel2.Controls.Add(Me.C1DockingTab1)
        Me.SplitContainer1.Size = New System.Drawing.Size(760, 480)
        Me.SplitContainer1.SplitterDistance = 500
        Me.SplitContainer1.TabIndex = 0
        '
        'Editor
        '
        Me.Editor.AcceptsTab = True
        Me.Editor.ContextMenuStrip = Me.EditMenu
        Me.Editor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Editor.Font = New System.Drawing.Font("宋体", 10.5!)
        Me.Editor.HideSelection = False
        Me.Editor.Location = New System.Drawing.Point(0, 0)
        Me.Editor.Size = New System.Drawing.Size(500, 480)
        Me.Editor.TabIndex = 0
        Me.Editor.Text = ""
        Me.Editor.WordWrap = False
        Me.Editor.Name = "Editor"
        '
        'EditMenu
        '
        Me.EditMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UndoMenuItem, Me.RedoMenuItem, Me.ToolStripMenuItem1, Me.CutMenuItem, Me.CopyMenuItem, Me.PasteMenuItem, Me.SelectAllMenuItem})
        Me.EditMenu.Size = New System.Drawing.Size(153, 142)
        Me.EditMenu.Name = "EditMenu"
        '
        'UndoMenuItem
        '
        Me.UndoMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.UndoMenuItem.Text = "撤销"
        Me.UndoMenuItem.Name = "UndoMenuItem"
        '
        'RedoMenuItem
        '
        Me.RedoMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.RedoMenuItem.Text = "重做"
        Me.RedoMenuItem.Name = "RedoMenuItem"
        '
        'CutMenuItem
        '
        Me.CutMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.CutMenuItem.Text = "剪切"
        Me.CutMenuItem.Name = "CutMenuItem"
        '
        'CopyMenuItem
        '
        Me.CopyMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.CopyMenuItem.Text = "复制"
        Me.CopyMenuItem.Name = "CopyMenuItem"
        '
        'PasteMenuItem
        '
        Me.PasteMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.PasteMenuItem.Text = "粘贴"
        Me.PasteMenuItem.Name = "PasteMenuItem"
        '
        'SelectAllMenuItem
        '
        Me.SelectAllMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.SelectAllMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.SelectAllMenuItem.Text = "全选"
        Me.SelectAllMenuItem.Name = "SelectAllMenuItem"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(149, 6)
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        '
        'C1DockingTab1
        '
        Me.C1DockingTab1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1DockingTab1.Location = New System.Drawing.Point(0, 0)
        Me.C1DockingTab1.Multiline = True
        Me.C1DockingTab1.Size = New System.Drawing.Size(256, 480)
        Me.C1DockingTab1.TabIndex = 0
        Me.C1DockingTab1.TabPages.AddRange(New System.Windows.Forms.TabPage() {Me.EventPage, Me.FormPage, Me.MenuPage, Me.FieldsPage, Me.VarsPage, Me.CodePage, Me.WordPage, Me.IntelligencePage, Me.SourcePage, Me.FunctionPage, Me.IndexPage, Me.ConfigPage, Me.HelpPage})
        Me.C1DockingTab1.Name = "C1DockingTab1"
        '
        'EventPage
        '
        Me.EventPage.Text = "事件"
        Me.EventPage.UseVisualStyleBackColor = True
        Me.EventPage.Controls.Add(Me.SplitContainer2)
        Me.EventPage.Name = "EventPage"
        '
        'FormPage
        '
        Me.FormPage.Text = "窗口"
        Me.FormPage.UseVisualStyleBackColor = True
        Me.FormPage.Controls.Add(Me.SplitContainer4)
        Me.FormPage.Name = "FormPage"
        '
        'MenuPage
        '
        Me.MenuPage.Text = "菜单"
        Me.MenuPage.UseVisualStyleBackColor = True
        Me.MenuPage.Controls.Add(Me.SplitContainer5)
        Me.MenuPage.Name = "MenuPage"
        '
        'FieldsPage
        '
        Me.FieldsPage.Text = "字段"
        Me.FieldsPage.UseVisualStyleBackColor = True
        Me.FieldsPage.Controls.Add(Me.SplitContainer6)
        Me.FieldsPage.Name = "FieldsPage"
        '
        'VarsPage
        '
        Me.VarsPage.Text = "变量"
        Me.VarsPage.UseVisualStyleBackColor = True
        Me.VarsPage.Controls.Add(Me.lstVars)
        Me.VarsPage.Controls.Add(Me.rdoCol)
        Me.VarsPage.Controls.Add(Me.rdoDataCol)
        Me.VarsPage.Name = "VarsPage"
        '
        'CodePage
        '
        Me.CodePage.Text = "代码"
        Me.CodePage.UseVisualStyleBackColor = True
        Me.CodePage.Controls.Add(Me.lstCode)
        Me.CodePage.Controls.Add(Me.cmbCode)
        Me.CodePage.Name = "CodePage"
        '
        'WordPage
        '
        Me.WordPage.Text = "关键字"
        Me.WordPage.UseVisualStyleBackColor = True
        Me.WordPage.Controls.Add(Me.FlowLayoutPanel1)
        Me.WordPage.Name = "WordPage"
        '
        'IntelligencePage
        '
        Me.IntelligencePage.Text = "智能提示"
        Me.IntelligencePage.UseVisualStyleBackColor = True
        Me.IntelligencePage.Controls.Add(Me.SplitContainer3)
        Me.IntelligencePage.Name = "IntelligencePage"
        '
        'SourcePage
        '
        Me.SourcePage.Text = "源代码"
        Me.SourcePage.UseVisualStyleBackColor = True
        Me.SourcePage.Controls.Add(Me.lstSource)
        Me.SourcePage.Name = "SourcePage"
        '
        'FunctionPage
        '
        Me.FunctionPage.Text = "函数"
        Me.FunctionPage.UseVisualStyleBackColor = True
        Me.FunctionPage.Controls.Add(Me.lstFunctions)
        Me.FunctionPage.Name = "FunctionPage"
        '
        'IndexPage
        '
        Me.IndexPage.Text = "索引"
        Me.IndexPage.UseVisualStyleBackColor = True
        Me.IndexPage.Controls.Add(Me.SplitContainer8)
        Me.IndexPage.Name = "IndexPage"
        '
        'ConfigPage
        '
        Me.ConfigPage.Text = "配置"
        Me.ConfigPage.UseVisualStyleBackColor = True
        Me.ConfigPage.Controls.Add(Me.SplitContainer7)
        Me.ConfigPage.Name = "ConfigPage"
        '
        'HelpPage
        '
        Me.HelpPage.Text = "帮助"
        Me.HelpPage.UseVisualStyleBackColor = True
        Me.HelpPage.Controls.Add(Me.WebBrowser1)
        Me.HelpPage.Name = "HelpPage"
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.SplitContainer2.Panel1.Controls.Add(Me.lstEvents)
        Me.SplitContainer2.Panel2.Controls.Add(Me.refTree)
        Me.SplitContainer2.Panel2.Controls.Add(Me.chkSimple)
        Me.SplitContainer2.Size = New System.Drawing.Size(250, 420)
        Me.SplitContainer2.SplitterDistance = 260
        Me.SplitContainer2.TabIndex = 0
        '
        'lstEvents
        '
        Me.lstEvents.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstEvents.IntegralHeight = False
        Me.lstEvents.ItemHeight = 12
        Me.lstEvents.TabIndex = 1
        Me.lstEvents.Name = "lstEvents"
        '
        'refTree
        '
        Me.refTree.Dock = System.Windows.Forms.DockStyle.Fill
        Me.refTree.TabIndex = 2
        Me.refTree.Name = "refTree"
        '
        'chkSimple
        '
        Me.chkSimple.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.chkSimple.Text = "简洁"
        Me.chkSimple.TabIndex = 3
        Me.chkSimple.Name = "chkSimple"
        '
        'SplitContainer4
        '
        Me.SplitContainer4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer4.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer4.Name = "SplitContainer4"
        Me.SplitContainer4.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.SplitContainer4.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer4.Panel1.Controls.Add(Me.lstControlType)
        Me.SplitContainer4.Panel1.Controls.Add(Me.Label2)
        Me.SplitContainer4.Panel1.Controls.Add(Me.cmbForms)
        Me.SplitContainer4.Panel1.Controls.Add(Me.Label1)
        Me.SplitContainer4.Panel2.Controls.Add(Me.lstControls)
        Me.SplitContainer4.Panel2.Controls.Add(Me.chkDirectCtl)
        Me.SplitContainer4.Panel2.Controls.Add(Me.chkDimctl)
        Me.SplitContainer4.Size = New System.Drawing.Size(250, 420)
        Me.SplitContainer4.SplitterDistance = 90
        Me.SplitContainer4.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Text = "窗口："
        Me.Label1.Size = New System.Drawing.Size(250, 18)
        Me.Label1.TabIndex = 4
        Me.Label1.Name = "Label1"
        '
        'cmbForms
        '
        Me.cmbForms.Dock = System.Windows.Forms.DockStyle.Top
        Me.cmbForms.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbForms.TabIndex = 5
        Me.cmbForms.Name = "cmbForms"
        '
        'Label2
        '
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label2.Text = "控件类型："
        Me.Label2.Size = New System.Drawing.Size(250, 18)
        Me.Label2.TabIndex = 6
        Me.Label2.Name = "Label2"
        '
        'lstControlType
        '
        Me.lstControlType.Dock = System.Windows.Forms.DockStyle.Top
        Me.lstControlType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.lstControlType.TabIndex = 7
        Me.lstControlType.Name = "lstControlType"
        '
        'lstControls
        '
        Me.lstControls.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstControls.IntegralHeight = False
        Me.lstControls.ItemHeight = 12
        Me.lstControls.TabIndex = 8
        Me.lstControls.Name = "lstControls"
        '
        'chkDimctl
        '
        Me.chkDimctl.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.chkDimctl.Text = "声明控件变量"
        Me.chkDimctl.TabIndex = 9
        Me.chkDimctl.Name = "chkDimctl"
        '
        'chkDirectCtl
        '
        Me.chkDirectCtl.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.chkDirectCtl.Text = "直接引用控件"
        Me.chkDirectCtl.TabIndex = 10
        Me.chkDirectCtl.Name = "chkDirectCtl"
        '
        'SplitContainer5
        '
        Me.SplitContainer5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer5.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer5.Name = "SplitContainer5"
        Me.SplitContainer5.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.SplitContainer5.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer5.Panel1.Controls.Add(Me.MenuTree)
        Me.SplitContainer5.Panel2.Controls.Add(Me.chkMenuDirect)
        Me.SplitContainer5.Panel2.Controls.Add(Me.chkMenuDim)
        Me.SplitContainer5.Size = New System.Drawing.Size(250, 420)
        Me.SplitContainer5.SplitterDistance = 360
        Me.SplitContainer5.TabIndex = 0
        '
        'MenuTree
        '
        Me.MenuTree.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MenuTree.TabIndex = 11
        Me.MenuTree.Name = "MenuTree"
        '
        'chkMenuDim
        '
        Me.chkMenuDim.Dock = System.Windows.Forms.DockStyle.Top
        Me.chkMenuDim.Text = "声明菜单变量"
        Me.chkMenuDim.TabIndex = 12
        Me.chkMenuDim.Name = "chkMenuDim"
        '
        'chkMenuDirect
        '
        Me.chkMenuDirect.Dock = System.Windows.Forms.DockStyle.Top
        Me.chkMenuDirect.Text = "直接引用菜单"
        Me.chkMenuDirect.TabIndex = 13
        Me.chkMenuDirect.Name = "chkMenuDirect"
        '
        'SplitContainer6
        '
        Me.SplitContainer6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer6.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer6.Name = "SplitContainer6"
        Me.SplitContainer6.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.SplitContainer6.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer6.Panel1.Controls.Add(Me.lstFields)
        Me.SplitContainer6.Panel1.Controls.Add(Me.cmbDataTables)
        Me.SplitContainer6.Panel2.Controls.Add(Me.rdoDouble)
        Me.SplitContainer6.Panel2.Controls.Add(Me.rdoSingle)
        Me.SplitContainer6.Panel2.Controls.Add(Me.rdoNone)
        Me.SplitContainer6.Size = New System.Drawing.Size(250, 420)
        Me.SplitContainer6.SplitterDistance = 340
        Me.SplitContainer6.TabIndex = 0
        '
        'cmbDataTables
        '
        Me.cmbDataTables.Dock = System.Windows.Forms.DockStyle.Top
        Me.cmbDataTables.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDataTables.TabIndex = 14
        Me.cmbDataTables.Name = "cmbDataTables"
        '
        'lstFields
        '
        Me.lstFields.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstFields.IntegralHeight = False
        Me.lstFields.ItemHeight = 12
        Me.lstFields.TabIndex = 15
        Me.lstFields.Name = "lstFields"
        '
        'rdoNone
        '
        Me.rdoNone.Dock = System.Windows.Forms.DockStyle.Top
        Me.rdoNone.Checked = True
        Me.rdoNone.Text = "不加引号"
        Me.rdoNone.TabIndex = 16
        Me.rdoNone.Name = "rdoNone"
        '
        'rdoSingle
        '
        Me.rdoSingle.Dock = System.Windows.Forms.DockStyle.Top
        Me.rdoSingle.Text = "单引号"
        Me.rdoSingle.TabIndex = 17
        Me.rdoSingle.Name = "rdoSingle"
        '
        'rdoDouble
        '
        Me.rdoDouble.Dock = System.Windows.Forms.DockStyle.Top
        Me.rdoDouble.Text = "双引号"
        Me.rdoDouble.TabIndex = 18
        Me.rdoDouble.Name = "rdoDouble"
        '
        'lstVars
        '
        Me.lstVars.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstVars.IntegralHeight = False
        Me.lstVars.ItemHeight = 12
        Me.lstVars.TabIndex = 19
        Me.lstVars.Name = "lstVars"
        '
        'rdoCol
        '
        Me.rdoCol.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.rdoCol.Checked = True
        Me.rdoCol.Text = "Col"
        Me.rdoCol.TabIndex = 20
        Me.rdoCol.Name = "rdoCol"
        '
        'rdoDataCol
        '
        Me.rdoDataCol.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.rdoDataCol.Text = "DataCol"
        Me.rdoDataCol.TabIndex = 21
        Me.rdoDataCol.Name = "rdoDataCol"
        '
        'cmbCode
        '
        Me.cmbCode.Dock = System.Windows.Forms.DockStyle.Top
        Me.cmbCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCode.TabIndex = 22
        Me.cmbCode.Name = "cmbCode"
        '
        'lstCode
        '
        Me.lstCode.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstCode.IntegralHeight = False
        Me.lstCode.ItemHeight = 12
        Me.lstCode.TabIndex = 23
        Me.lstCode.Name = "lstCode"
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel1.AutoScroll = True
        Me.FlowLayoutPanel1.TabIndex = 24
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        '
        'SplitContainer3
        '
        Me.SplitContainer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer3.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer3.Name = "SplitContainer3"
        Me.SplitContainer3.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.SplitContainer3.Panel1.Controls.Add(Me.lstDynaItems)
        Me.SplitContainer3.Panel1.Controls.Add(Me.rdoAll)
        Me.SplitContainer3.Panel1.Controls.Add(Me.rdoCommon)
        Me.SplitContainer3.Panel2.Controls.Add(Me.lblDescription)
        Me.SplitContainer3.Panel2.Controls.Add(Me.chkShowDynaHelp)
        Me.SplitContainer3.Size = New System.Drawing.Size(250, 420)
        Me.SplitContainer3.SplitterDistance = 300
        Me.SplitContainer3.TabIndex = 0
        '
        'rdoCommon
        '
        Me.rdoCommon.Dock = System.Windows.Forms.DockStyle.Top
        Me.rdoCommon.Checked = True
        Me.rdoCommon.Text = "常用"
        Me.rdoCommon.TabIndex = 25
        Me.rdoCommon.Name = "rdoCommon"
        '
        'rdoAll
        '
        Me.rdoAll.Dock = System.Windows.Forms.DockStyle.Top
        Me.rdoAll.Text = "全部"
        Me.rdoAll.TabIndex = 26
        Me.rdoAll.Name = "rdoAll"
        '
        'lstDynaItems
        '
        Me.lstDynaItems.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstDynaItems.IntegralHeight = False
        Me.lstDynaItems.ItemHeight = 12
        Me.lstDynaItems.TabIndex = 27
        Me.lstDynaItems.Name = "lstDynaItems"
        '
        'lblDescription
        '
        Me.lblDescription.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDescription.Text = ""
        Me.lblDescription.TabIndex = 28
        Me.lblDescription.Name = "lblDescription"
        '
        'chkShowDynaHelp
        '
        Me.chkShowDynaHelp.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.chkShowDynaHelp.Checked = True
        Me.chkShowDynaHelp.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkShowDynaHelp.Text = "显示说明"
        Me.chkShowDynaHelp.TabIndex = 29
        Me.chkShowDynaHelp.Name = "chkShowDynaHelp"
        '
        'lstSource
        '
        Me.lstSource.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstSource.IntegralHeight = False
        Me.lstSource.ItemHeight = 12
        Me.lstSource.TabIndex = 30
        Me.lstSource.Name = "lstSource"
        '
        'lstFunctions
        '
        Me.lstFunctions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstFunctions.IntegralHeight = False
        Me.lstFunctions.ItemHeight = 12
        Me.lstFunctions.TabIndex = 31
        Me.lstFunctions.Name = "lstFunctions"
        '
        'SplitContainer8
        '
        Me.SplitContainer8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer8.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer8.Name = "SplitContainer8"
        Me.SplitContainer8.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.SplitContainer8.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer8.Panel1.Controls.Add(Me.indexBox)
        Me.SplitContainer8.Panel2.Controls.Add(Me.indexTre)
        Me.SplitContainer8.Size = New System.Drawing.Size(250, 420)
        Me.SplitContainer8.SplitterDistance = 25
        Me.SplitContainer8.TabIndex = 0
        '
        'indexBox
        '
        Me.indexBox.Dock = System.Windows.Forms.DockStyle.Top
        Me.indexBox.TabIndex = 32
        Me.indexBox.Name = "indexBox"
        '
        'indexTre
        '
        Me.indexTre.Dock = System.Windows.Forms.DockStyle.Fill
        Me.indexTre.TabIndex = 33
        Me.indexTre.Name = "indexTre"
        '
        'SplitContainer7
        '
        Me.SplitContainer7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer7.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer7.Name = "SplitContainer7"
        Me.SplitContainer7.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.SplitContainer7.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer7.Panel1.Controls.Add(Me.lstConfigs)
        Me.SplitContainer7.Panel2.Controls.Add(Me.Button4)
        Me.SplitContainer7.Panel2.Controls.Add(Me.Button3)
        Me.SplitContainer7.Panel2.Controls.Add(Me.Button2)
        Me.SplitContainer7.Panel2.Controls.Add(Me.Button1)
        Me.SplitContainer7.Size = New System.Drawing.Size(250, 420)
        Me.SplitContainer7.SplitterDistance = 360
        Me.SplitContainer7.TabIndex = 0
        '
        'lstConfigs
        '
        Me.lstConfigs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstConfigs.IntegralHeight = False
        Me.lstConfigs.ItemHeight = 12
        Me.lstConfigs.TabIndex = 34
        Me.lstConfigs.Name = "lstConfigs"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(0, 3)
        Me.Button1.Size = New System.Drawing.Size(60, 23)
        Me.Button1.Text = "添加"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.TabIndex = 35
        Me.Button1.Name = "Button1"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(62, 3)
        Me.Button2.Size = New System.Drawing.Size(60, 23)
        Me.Button2.Text = "修改"
        Me.Button2.UseVisualStyleBackColor = True
        Me.Button2.TabIndex = 36
        Me.Button2.Name = "Button2"
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(124, 3)
        Me.Button3.Size = New System.Drawing.Size(60, 23)
        Me.Button3.Text = "删除"
        Me.Button3.UseVisualStyleBackColor = True
        Me.Button3.TabIndex = 37
        Me.Button3.Name = "Button3"
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(186, 3)
        Me.Button4.Size = New System.Drawing.Size(60, 23)
        Me.Button4.Text = "刷新"
        Me.Button4.UseVisualStyleBackColor = True
        Me.Button4.TabIndex = 38
        Me.Button4.Name = "Button4"
        '
        'WebBrowser1
        '
        Me.WebBrowser1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser1.TabIndex = 39
        Me.WebBrowser1.Name = "WebBrowser1"
        '
        'MyCodeEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.SplitContainer1)
        Me.Name = "MyCodeEditor"
        Me.Size = New System.Drawing.Size(760, 480)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.EventPage.ResumeLayout(False)
        Me.FormPage.ResumeLayout(False)
        Me.MenuPage.ResumeLayout(False)
        Me.FieldsPage.ResumeLayout(False)
        Me.VarsPage.ResumeLayout(False)
        Me.CodePage.ResumeLayout(False)
        Me.WordPage.ResumeLayout(False)
        Me.IntelligencePage.ResumeLayout(False)
        Me.SourcePage.ResumeLayout(False)
        Me.FunctionPage.ResumeLayout(False)
        Me.IndexPage.ResumeLayout(False)
        Me.ConfigPage.ResumeLayout(False)
        Me.HelpPage.ResumeLayout(False)
        Me.C1DockingTab1.ResumeLayout(False)
        Me.EditMenu.ResumeLayout(False)
        Me.SplitContainer8.Panel1.ResumeLayout(False)
        Me.SplitContainer8.Panel2.ResumeLayout(False)
        Me.SplitContainer8.ResumeLayout(False)
        Me.SplitContainer7.Panel1.ResumeLayout(False)
        Me.SplitContainer7.Panel2.ResumeLayout(False)
        Me.SplitContainer7.ResumeLayout(False)
        Me.SplitContainer6.Panel1.ResumeLayout(False)
        Me.SplitContainer6.Panel2.ResumeLayout(False)
        Me.SplitContainer6.ResumeLayout(False)
        Me.SplitContainer5.Panel1.ResumeLayout(False)
        Me.SplitContainer5.Panel2.ResumeLayout(False)
        Me.SplitContainer5.ResumeLayout(False)
        Me.SplitContainer4.Panel1.ResumeLayout(False)
        Me.SplitContainer4.Panel2.ResumeLayout(False)
        Me.SplitContainer4.ResumeLayout(False)
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        Me.SplitContainer3.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub
End Class
