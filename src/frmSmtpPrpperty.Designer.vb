Option Compare Text


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSmtpPrpperty
    Inherits System.Windows.Forms.Form

#Region "设计器变量定义"
    ' Required designer variable.
    Private components As System.ComponentModel.IContainer = Nothing
#End Region

End Class
