Option Explicit On
Option Infer Off
Option Strict On
Friend Class frmLogon

    Private _UserTable As System.Data.DataTable
    Private _GroupTable As System.Data.DataTable
    Private _SplashState As SplashFormStateEnum
    Friend UserInfo As UserInfo
    Private _Args() As String
    Private _Edited As Boolean

    ''' <summary>
    ''' Any cell edit sets _Edited, and it stays True until something resets it.
    ''' </summary>
    Private Sub C1FlexGrid1_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs)
        _Edited = True
    End Sub

End Class
