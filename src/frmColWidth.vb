Option Compare Text
Imports C1.Win.C1FlexGrid
''' <summary>
''' The dialog keeps both the FlexGrid control and its Table.
''' </summary>
Friend Class frmColWidth
    Private m_FlexGrid As C1FlexGrid
    Private m_Table As Table
End Class
