Public Class frmColumnsSelector
    Inherits System.Windows.Forms.Form
    Dim mTable As Table
    Friend Cols As String


    ''' <summary>
    ''' On a form shown with ShowDialog, setting DialogResult closes it and returns Cancel to the
    ''' caller.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub


End Class
