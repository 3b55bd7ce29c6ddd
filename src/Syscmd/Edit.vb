Option Compare Text

Namespace Syscmd
Partial Public Module Edit

    ''' <summary>
    ''' 插入文件
    ''' </summary>
    Public Sub InsertFile()
        ' Works on the table that is current when the command runs.
        Dim Table As Table = GlobalProperties.CurrentTable
        ' A current table and a current column are both needed; the column name is used below to
        ' address the cell.
        If Table Is Nothing OrElse Table.CurrentColName Is Nothing Then Exit Sub
        ' Without a current data row there is no cell to fill.
        Dim drv As DataRowView = TryCast(Table.View.Current, DataRowView)
        If drv Is Nothing Then Exit Sub
        ' dc may be Nothing; the dialog then keeps its default filter and folder, and the path is
        ' written into the cell.
        Dim dc As DataCol = Table.DataColOf(Table.CurrentColName)
        Using dlg As New OpenFileDialog
            ' Both statements after Then belong to the single-line If, so the folder is set only
            ' when dc exists.
            If dc IsNot Nothing Then dlg.Filter = dc.AttachFilter : dlg.InitialDirectory = dc.AttachSourceFolder
            If dlg.ShowDialog(MainForm.Instance) <> DialogResult.OK Then Exit Sub
            ' 文件列和图片列把文件加为附件，其他列填入文件的完整路径
            If dc IsNot Nothing AndAlso dc.AttachKind <> ExtendColumnTypeEnum.None Then
                ' Attachment columns store the file through AddAttachFile rather than writing its
                ' path into the cell.
                Table.AddAttachFile(drv.Row, Table.CurrentColName, dlg.FileName)
            Else
                drv.Row(Table.CurrentColName) = dlg.FileName
            End If
        End Using
    End Sub

End Module
End Namespace
