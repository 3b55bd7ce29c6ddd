''' <summary>
''' Lets the user pick one table and its columns to import. Importer must be set before Load. Load
''' lists the table names and selects the first one, which fills the column list with every column
''' checked. Import requires at least one checked column, shows what Importer.Import returns, and
''' closes with OK.
''' </summary>
Public Class frmQuickImport
    Friend Importer As Importer
    Private _Connection As System.Data.OleDb.OleDbConnection

    ''' <summary>
    ''' 列出导入器文件中的表
    ''' </summary>
    Private Sub frmQuickImport_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        For Each dt As System.Data.DataTable In Importer.Tables
            lstTable.Items.Add(dt.TableName)
        Next
        If lstTable.Items.Count > 0 Then lstTable.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' 列出选定的表的列，全部选中
    ''' </summary>
    Private Sub lstTable_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lstTable.SelectedIndexChanged
        lstCols.Items.Clear()
        For Each dc As DataColumn In Importer.Tables(lstTable.Text).Columns
            lstCols.Items.Add(dc.ColumnName, True)
        Next
    End Sub

    ''' <summary>
    ''' 把选定的表的所选列作为新表导入项目
    ''' </summary>
    Private Sub btnImport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnImport.Click
        If lstCols.CheckedItems.Count = 0 Then
            MessageBox.Show(Me, "请选择要导入的列。", Text)
            Exit Sub
        End If
        Importer.Import(lstTable.Text, lstCols.CheckedItems.Cast(Of String).ToArray()).Show()
        DialogResult = DialogResult.OK
    End Sub

End Class
