Friend Class frmUsers
    ''' <summary>
    ''' No Handles clause, so this runs only if attached via AddHandler.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.Close()
    End Sub


End Class
