Option Explicit On
Option Infer Off
Option Strict On
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFilterNumeric
    Inherits System.Windows.Forms.Form

#Region " Windows 窗体设计器生成的代码 "

    Private components As System.ComponentModel.IContainer
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents C1NumericEdit1 As C1.Win.C1Input.C1NumericEdit

#End Region

End Class
