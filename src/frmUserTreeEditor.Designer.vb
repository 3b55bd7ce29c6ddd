<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmUserTreeEditor
    Inherits Evvivia.frmTreeEditor

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer
    Friend WithEvents btnSaveAs As System.Windows.Forms.Button
    Friend WithEvents btnOpen As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
End Class
