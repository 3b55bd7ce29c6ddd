''' <summary>
''' Exports chosen columns of the current table to an XML file. The exporter is stored on the Table
''' itself, so the file name, table name and columns from the last export come back the next time
''' the form opens for that table. Load fills the table name and the column check list from the
''' exporter. btnExport checks the input, asks for a file, and hands the file, table name and
''' checked columns to TableExporter.Export.
''' </summary>
Public Class frmQuickExport
    Private _FileName As String
    Private _Exporter As TableExporter

    ''' <summary>
    ''' 当前表的导出器记着上次导出的表名和列；没有导出过时表名为当前表名，全部列选中
    ''' </summary>
    Private Sub frmQuickExport_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Dim t As Table = GlobalProperties.CurrentTable
        ' The exporter is created once for each table and then reused, which is how settings carry
        ' over between openings.
        If t._exporter Is Nothing Then t._exporter = New TableExporter(t)
        _Exporter = t._exporter
        _FileName = _Exporter.FileName
        txtTableName.Text = _Exporter.TableName
        For Each dc As DataColumn In t.BaseTable.Columns
            ' When the exporter has no column list, every column is checked. Otherwise only the
            ' columns whose names it contains are checked.
            lstCols.Items.Add(dc.ColumnName, _Exporter.Columns Is Nothing OrElse _Exporter.Columns.Contains(dc.ColumnName))
        Next
    End Sub

    ''' <summary>
    ''' 选择文件，把所选列写入其中名为 txtTableName 的表
    ''' </summary>
    Private Sub btnExport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnExport.Click
        If txtTableName.Text.Trim() = "" Then
            MessageBox.Show(Me, "请输入表名。", Text)
            Exit Sub
        ElseIf lstCols.CheckedItems.Count = 0 Then
            MessageBox.Show(Me, "请选择要导出的列。", Text)
            Exit Sub
        End If
        ' OverwritePrompt is off, so choosing an existing file gives no warning and the file is
        ' passed to Export as is. The dialog starts at the last file name.
        Using dlg As New SaveFileDialog With {.Filter = "XML文件(*.xml)|*.xml|所有文件(*.*)|*.*", .OverwritePrompt = False, .FileName = _FileName}
            If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            _FileName = dlg.FileName
        End Using
        ' Column names are taken from the checked items, in list order.
        _Exporter.Export(_FileName, txtTableName.Text.Trim(), lstCols.CheckedItems.Cast(Of String).ToArray())
        DialogResult = DialogResult.OK
    End Sub

    ''' <summary>
    ''' Setting DialogResult on a modally shown form closes it, and ShowDialog returns Cancel.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

End Class
