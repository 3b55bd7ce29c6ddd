Option Compare Text
Friend Class frmUserGroupAndRole
    ''' <summary>
    ''' Row and OriginalName start as Nothing until assigned.
    ''' </summary>
    Private Row As System.Data.DataRow

    Private OriginalName As String
End Class
