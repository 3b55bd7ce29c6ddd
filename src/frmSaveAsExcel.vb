Public Class frmSaveAsExcel
    ''' <summary>
    ''' This holds the target file name and stays Nothing until the form assigns it.
    ''' </summary>
    Private _FileName As String

End Class
