Option Compare Text

Friend Class frmFTPSelectFile

    Private ftp As FTPClient
    Private dir As String
    ''' <summary>
    ''' Friend, so code in this assembly can read the chosen file name directly.
    ''' </summary>
    Friend _selectedFile As String

End Class
