''' <summary>
''' Designer part also wires a context menu with two items.
''' </summary>
Public Class frmQueryList
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()

    End Sub

End Class
