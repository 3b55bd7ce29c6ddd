Option Compare Text
Imports C1.Win.C1FlexGrid
Imports Evvivia.Data.Details

Public Class LoadTree

    Private CurTable As Table
    ''' <summary>
    ''' Cols is Nothing until a list is assigned; the control does not create one.
    ''' </summary>
    Private Cols As List(Of String)
    Private Dt As System.Data.DataTable
    Private PageIndex As Integer
    Private PageCount As Integer

End Class
