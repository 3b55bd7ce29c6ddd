Option Explicit On
Option Strict On
Option Infer Off
Imports C1.Win.C1Command
Public Class RibbonCreateor
    Private HolderBar As C1CommandHolder

    Private Sub btnHomePage_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        OtherFunction.OpenHomePage()
    End Sub

    Private Sub btnShowMainTable_Click(ByVal _sender As Object, ByVal _e As EventArgs)
        ' GlobalProperties.MainTable must already be set when this button is clicked.
        GlobalProperties.MainTable.Show()
    End Sub
End Class
