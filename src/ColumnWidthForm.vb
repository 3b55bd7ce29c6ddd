''' <summary>
''' Form that keeps a FlexGrid grid control and a Table in private fields.
''' </summary>
Friend Class ColumnWidthForm
    Private _Grid As C1.Win.C1FlexGrid.C1FlexGrid
    Private _Table As Table
End Class
