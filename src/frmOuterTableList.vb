''' <summary>
''' Designer part supplies lstTables and the add, edit, rename and delete buttons.
''' </summary>
Public Class frmOuterTableList
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

End Class
