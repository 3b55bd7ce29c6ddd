''' <summary>
''' Lists the table's saved views so they can be renamed or deleted.
''' </summary>
Friend Class frmTableViewList

    Private ViewTable As System.Data.DataTable
    Private ViewData As System.Data.DataView
    Private Manager As System.Windows.Forms.CurrencyManager
    Private CurrentTable As Table


End Class
