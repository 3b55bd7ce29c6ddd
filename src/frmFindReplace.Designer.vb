Option Compare Text

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFindReplace
    Inherits System.Windows.Forms.Form

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ContentFind As System.Windows.Forms.ComboBox
    Friend WithEvents FindNext As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents ColList As System.Windows.Forms.ComboBox
    Friend WithEvents CaseSensitive As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents MatchMode As System.Windows.Forms.ComboBox
    Friend WithEvents cmdReplace As System.Windows.Forms.Button
    Friend WithEvents ContentReplace As System.Windows.Forms.ComboBox
    Friend WithEvents ReplaceMode As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmdReplaceAll As System.Windows.Forms.Button
End Class
