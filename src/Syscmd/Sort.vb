' Sort command for the current table: Ascending calls SortCurrentColumn with False, and that flag
' picks descending order when True.
Option Compare Text

Namespace Syscmd
Partial Public Module Sort

    Public Sub Ascending()
        SortCurrentColumn(False)
    End Sub

    ''' <summary>
    ''' 按当前列排序当前表，descending 为 True 时降序
    ''' </summary>
    Private Sub SortCurrentColumn(ByVal descending As Boolean)
        Dim table As Table = GlobalProperties.CurrentTable
        ' Without a current table, view or column name the command does nothing.
        If table Is Nothing OrElse table.View Is Nothing OrElse table.CurrentColName Is Nothing Then Exit Sub
        ' The column's PropertyDescriptor is found by name among the view's item properties and
        ' passed to ApplySort with the chosen direction.
        table.View.ApplySort(table.View.GetItemProperties(Nothing)(table.CurrentColName), If(descending, ComponentModel.ListSortDirection.Descending, ComponentModel.ListSortDirection.Ascending))
    End Sub

End Module
End Namespace
