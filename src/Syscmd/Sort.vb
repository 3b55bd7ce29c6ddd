Option Compare Text

Namespace Syscmd
Partial Public Module Sort

    Public Sub Ascending()
        ' Ascending sorting is requested by passing False to SortCurrentColumn.
        SortCurrentColumn(False)
    End Sub

End Module
End Namespace
