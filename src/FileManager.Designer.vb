Partial Class FileManager
    Inherits System.Windows.Forms.UserControl

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer


    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents Clear As System.Windows.Forms.Label
    Friend WithEvents Open As System.Windows.Forms.Label
    Friend WithEvents Add As System.Windows.Forms.Label
    Friend WithEvents Delete As System.Windows.Forms.Label
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents Manager As System.Windows.Forms.Label
    Friend WithEvents FullView As System.Windows.Forms.Label
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents SaveAs As System.Windows.Forms.Label
End Class
