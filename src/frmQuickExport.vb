Public Class frmQuickExport
    Private _FileName As String
    Private _Exporter As TableExporter

    ''' <summary>
    ''' Setting DialogResult on a modally shown form closes it, and ShowDialog returns Cancel.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

End Class
