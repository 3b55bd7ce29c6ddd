<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMerge
    Inherits System.Windows.Forms.Form

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Grid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents lstTables As System.Windows.Forms.ComboBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents UpdateExistRow As System.Windows.Forms.RadioButton
    Friend WithEvents SkipExistRow As System.Windows.Forms.RadioButton
    Friend WithEvents IgnorePrimaryKey As System.Windows.Forms.RadioButton
End Class
