Option Compare Text
Imports C1.Win.C1Input
''' <summary>
''' Drop-down form that picks a date from MonthCalendar1.
''' </summary>
Public Class frmMonthCalendar

End Class
