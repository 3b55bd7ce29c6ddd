''' <summary>
''' All behaviour comes from the designer part's PictureViewer1 control.
''' </summary>
Friend Class frmPictureViewer

End Class
