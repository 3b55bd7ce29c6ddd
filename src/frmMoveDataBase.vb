Option Compare Text
''' <summary>
''' Dialog that lists tables in C1FlexGrid1 for moving between databases.
''' </summary>
Public Class frmMoveDataBase
    ''' <summary>
    ''' Nothing until assigned; any use before that throws.
    ''' </summary>
    Dim dt As DataTable
    Dim lst As List(Of String)

End Class
