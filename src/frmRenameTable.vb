Friend Class frmRenameTable
    Friend _IsNew As Boolean
    Private _OldName As String
    ''' <summary>
    ''' This starts as Nothing until the caller assigns it, so readers must allow for Nothing.
    ''' </summary>
    Friend ExistTableNames As List(Of String)

End Class
