''' <summary>
''' Sets row heights, either a typed value or automatic sizing.
''' </summary>
Friend Class frmRowHeight

    Private Grid As C1.Win.C1FlexGrid.C1FlexGrid

    Private CurrentTable As Table


End Class
