Option Compare Text

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDropTree
    Inherits C1.Win.C1Input.DropDownForm

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    'Windows 窗体设计器所需要的
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView

End Class
