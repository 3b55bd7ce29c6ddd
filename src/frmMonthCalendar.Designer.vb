Option Compare Text
Imports C1.Win.C1Input
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMonthCalendar
    Inherits DropDownForm

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents MonthCalendar1 As System.Windows.Forms.MonthCalendar
End Class
