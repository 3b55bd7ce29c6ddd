''' <summary>
''' Dialog listing deleted records so they can be restored.
''' </summary>
Public Class frmRecyle

    Private RecycleView As System.Data.DataView
    Private RecycleTable As DataTable


End Class
