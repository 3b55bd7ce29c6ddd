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
End Class
