Public Class frmRebbionPreview
    ''' <summary>
    ''' Not created here, so it stays Nothing until something assigns it.
    ''' </summary>
    Friend ContextMenus As Dictionary(Of String, C1ContextMenu)
    Private Sub frmRebbionPreview_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Set during Load, before first display, so the form opens already maximized.
        Me.WindowState = FormWindowState.Maximized

    End Sub
End Class
