' Declares RecordGrid, with no members, which RowColEventArgs carries.
Namespace WinForm
    Public Class RecordGrid
    End Class
End Namespace
