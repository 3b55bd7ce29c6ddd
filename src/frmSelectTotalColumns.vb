''' <summary>
''' Dialog for picking the columns that a total is computed over.
''' </summary>
Friend Class frmSelectTotalColumns

    Friend Values As String

    Private AggregateType As AggregateEnum

    Private CurrentTable As Table



End Class
