''' <summary>
''' Saves the table's view; the checkboxes choose which settings are kept.
''' </summary>
Friend Class frmSaveTableView

    Private CurrentTable As Table


End Class
