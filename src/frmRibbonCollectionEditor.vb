Option Compare Text
Imports Evvivia.Lib
Imports Evvivia.Const
Public Class frmRibbonCollectionEditor
    Private DS As DataSet
    Private ItemRow As DataRow
    Friend ItemsTable As DataTable
    Private View As DataView
    Private ItemType As RibbonItemTypeEnum
    Private ItemPane As RibbonPaneEnum
    ''' <summary>
    ''' WithEvents moves its handlers to whatever manager is assigned to cm.
    ''' </summary>
    Private WithEvents cm As CurrencyManager

End Class
