Option Compare Text

''' <summary>
''' Writes the current table's chosen columns, with their types, to an XML file.
''' </summary>
Friend Class frmExportToXML

    ''' <summary>
    ''' Friend, so other code in this assembly can read or set it.
    ''' </summary>
    Friend FileName As String

    ''' <summary>
    ''' 列出当前表的列，全部选中
    ''' </summary>
    Private Sub frmExportToXML_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        For Each dc As DataColumn In GlobalProperties.CurrentTable.BaseTable.Columns
            lstColumns.Items.Add(dc.Caption, True)
        Next
    End Sub

    ''' <summary>
    ''' 把当前表所选列的行连同架构写入XML文件，表名不变；没有指定文件时先选择文件
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button3.Click
        If lstColumns.CheckedIndices.Count = 0 Then
            MessageBox.Show(Me, "请选择要导出的列。", Text)
            Exit Sub
        End If
        If String.IsNullOrEmpty(FileName) Then
            If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            FileName = dlg.FileName
        End If
        Dim t As Table = GlobalProperties.CurrentTable
        Dim cols As New List(Of DataColumn)
        Using ds As New DataSet
            ' The new table keeps the source table's name, so the XML element names match the
            ' original.
            Dim dt As System.Data.DataTable = ds.Tables.Add(t.BaseTable.TableName)
            For Each i As Integer In lstColumns.CheckedIndices
                Dim dc As DataColumn = t.BaseTable.Columns(i)
                cols.Add(dc)
                ' Only the name, data type and caption are copied, not keys, defaults or
                ' expressions.
                dt.Columns.Add(dc.ColumnName, dc.DataType).Caption = dc.Caption
            Next
            For Each row As DataRow In frmExportToText.ExportRows(t, OnlySelected.Checked)
                ' Values come in cols order, which matches the order in which dt's columns were
                ' added.
                dt.Rows.Add(cols.Select(Function(c) row(c)).ToArray())
            Next
            ' WriteSchema puts an inline schema in the file so the column types can be restored
            ' when it is read back.
            ds.WriteXml(FileName, XmlWriteMode.WriteSchema)
        End Using
        DialogResult = DialogResult.OK
    End Sub

End Class
