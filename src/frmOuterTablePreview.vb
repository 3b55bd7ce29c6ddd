Option Compare Text
Imports System.Data.OleDb
Imports C1.Win.C1FlexGrid
Friend Class frmOuterTablePreview

    Private cn As OleDbConnection

    ''' <summary>
    ''' Event handler that reruns the whole preview through ShowPreview.
    ''' </summary>
    Private Sub RefreshPreview(ByVal sender As Object, ByVal e As EventArgs)
        ShowPreview()
    End Sub

End Class
