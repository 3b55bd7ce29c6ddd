' Partial editor form state: data set, table, view, current row, item type, pane, and a currency
' manager that raises events.
Imports C1.Win.C1Command

Partial Friend Class RibbonItemEditor
    Inherits System.Windows.Forms.Form

    Private _dataSet As DataSet
    Private currentItemRow As DataRow


    Friend _dataTable As DataTable
    Dim _dataView As DataView
    Dim itemType As RibbonItemTypeEnum
    Dim currentPane As RibbonPaneEnum

    Private WithEvents cm As CurrencyManager

End Class
