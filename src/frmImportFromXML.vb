' Lets the user pick a DataSet-format XML file, list its tables, preview the chosen one in the
' grid and add it to the project as a new table. Button1 loads the file through LoadDataSet, which
' fills lstTables. Selecting index 0 then raises the selection handler that binds the grid.
' Button3 needs both a loaded DataSet and a selection. LoadDataSet is shared, so the merge form
' reuses it.
Option Compare Text
Friend Class frmImportFromXML
    Friend FileName As String
    Friend DataSet As System.Data.DataSet

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        If dlg.ShowDialog(Me) = DialogResult.OK Then
            FileName = dlg.FileName
            DataSet = LoadDataSet(Me, FileName, lstTables)
            ' Setting the index raises SelectedIndexChanged, so the first table shows at once; a
            ' failed read leaves the list empty and skips this.
            If lstTables.Items.Count > 0 Then lstTables.SelectedIndex = 0
        End If
    End Sub

    Private Sub lstTables_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lstTables.SelectedIndexChanged
        ' The table is looked up by the name shown in the combo box, which LoadDataSet filled from
        ' this same DataSet.
        Grid.DataSource = DataSet.Tables(lstTables.Text)
    End Sub

    ''' <summary>
    ''' 把 lstTables 中选定的表作为新表加入项目
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button3.Click
        If DataSet Is Nothing OrElse lstTables.SelectedIndex < 0 Then
            MessageBox.Show(Me, "请先选择要导入的XML文件和表。", Text)
        Else
            ProjectFunction.AddTable(DataSet.Tables(lstTables.Text)).Show()
            ' Setting DialogResult closes the modal dialog with OK.
            DialogResult = DialogResult.OK
        End If
    End Sub

    ''' <summary>
    ''' 读入 DataSet 格式的XML文件，表名列入 lstTables；无法读取时提示并返回 Nothing。
    ''' </summary>
    Friend Shared Function LoadDataSet(ByVal owner As Form, ByVal fileName As String, ByVal lstTables As ComboBox) As System.Data.DataSet
        Dim ds As New System.Data.DataSet
        ' The list is cleared before reading, so a failed load leaves no names from an earlier
        ' file.
        lstTables.Items.Clear()
        Try
            ds.ReadXml(fileName)
        Catch ex As Exception When TypeOf ex Is Xml.XmlException OrElse TypeOf ex Is IO.IOException OrElse TypeOf ex Is DataException OrElse TypeOf ex Is FormatException OrElse TypeOf ex Is OverflowException OrElse TypeOf ex Is ArgumentException
            MessageBox.Show(owner, "无法读取文件 " & fileName & "：" & ex.Message, owner.Text)
            Return Nothing
        End Try
        For Each dt As System.Data.DataTable In ds.Tables
            lstTables.Items.Add(dt.TableName)
        Next
        Return ds
    End Function

End Class
