''' <summary>
''' Designer part supplies the list box and its buttons.
''' </summary>
Friend Class frmOuterDataSourceList
    ''' <summary>
    ''' Starts False and is never set within this class.
    ''' </summary>
    Friend MustReload As Boolean = False
    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Close()
    End Sub

End Class
