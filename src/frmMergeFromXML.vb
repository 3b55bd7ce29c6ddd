' Merges the rows of one table from a DataSet XML file into the current table. On load it asks for
' a file only if FileName was not set beforehand, and reuses frmImportFromXML.LoadDataSet to list
' the tables. Picking a table previews it in the grid. Button3 passes the two check boxes to Merge
' and closes with OK only if the merge succeeds.
Option Compare Text
Friend Class frmMergeFromXML
    Friend FileName As String
    Friend DataSet As System.Data.DataSet

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' 没有指定文件时先选择要合并的XML文件
    ''' </summary>
    Private Sub frmMergeFromXML_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ' A caller may set FileName before showing the form to skip the dialog; cancelling leaves
        ' FileName as Nothing.
        If FileName Is Nothing AndAlso dlg.ShowDialog(Me) = DialogResult.OK Then FileName = dlg.FileName
        If FileName IsNot Nothing Then DataSet = frmImportFromXML.LoadDataSet(Me, FileName, lstTables)
        If lstTables.Items.Count > 0 Then lstTables.SelectedIndex = 0
    End Sub

    Private Sub lstTables_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lstTables.SelectedIndexChanged
        Grid.DataSource = DataSet.Tables(lstTables.Text)
    End Sub

    ''' <summary>
    ''' 把选定的表的行合并到当前表
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button3.Click
        If DataSet Is Nothing OrElse lstTables.SelectedIndex < 0 Then
            MessageBox.Show(Me, "请先选择要合并的XML文件和表。", Text)
        Else
            Try
                ' The target table is found in GlobalProperties.DataTables by the current table's
                ' base table name.
                GlobalProperties.DataTables(GlobalProperties.CurrentTable.BaseTable.TableName).Merge(DataSet.Tables(lstTables.Text), UpdateExistRow.Checked, IgnorePrimaryKey.Checked)
                DialogResult = DialogResult.OK
            Catch ex As Exception When TypeOf ex Is FormatException OrElse TypeOf ex Is InvalidCastException OrElse TypeOf ex Is OverflowException OrElse TypeOf ex Is ArgumentException OrElse TypeOf ex Is DataException
                ' On these errors the form stays open, so another table or option can be tried.
                MessageBox.Show(Me, "无法合并：" & ex.Message, Text)
            End Try
        End If
    End Sub

End Class
