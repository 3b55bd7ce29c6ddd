' Date dialog that closes with OK as soon as a day is selected.
Option Compare Text
Imports C1.Win.C1Input
Public Class frmMonthCalendar

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' 选定一天即关闭
    ''' </summary>
    Private Sub MonthCalendar1_DateSelected(ByVal sender As Object, ByVal e As DateRangeEventArgs) Handles MonthCalendar1.DateSelected
        ' Only DateSelected closes it; moving between months does not.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class
