''' <summary>
''' Designer part supplies lstTables and the add, edit, rename and delete buttons.
''' </summary>
Public Class frmOuterTableList

    ''' <summary>
    ''' 列出项目的外部表
    ''' </summary>
    Private Sub frmOuterTableList_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        lstTables.DisplayMember = "Name"
        ' Same live, Name-sorted binding as the data source list: adds, renames and deletes below
        ' show up without rebinding.
        lstTables.DataSource = New DataView(ProjectFunction.OuterTables(), "", "Name", DataViewRowState.CurrentRows)
    End Sub

    Private Function CurrentRow() As DataRow
        Dim drv As DataRowView = TryCast(lstTables.SelectedItem, DataRowView)
        Return If(drv Is Nothing, Nothing, drv.Row)
    End Function

    ''' <summary>
    ''' 选择数据源、其中的表和列，命名后加入外部表（需要 Windows 的 OLE DB 提供程序）
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAdd.Click
        Dim list As System.Data.DataTable = ProjectFunction.OuterTables()
        ' Three chained pickers: a data source by name, a table from its open connection, then
        ' columns; the connection stays open across the last two steps, and Exit Sub at any Cancel
        ' disposes everything already opened.
        Using s1 As New frmSelectTable("选择数据源", ProjectFunction.OuterDataSources().Rows.Cast(Of DataRow).Select(Function(r) CStr(r("Name"))))
            If s1.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            Using cn As OleDb.OleDbConnection = ProjectFunction.OpenOuterConnection(s1.lstTables.Text)
                Using s2 As New frmSelectTable("选择表", ProjectFunction.OuterTableNames(cn))
                    If s2.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
                    Using s3 As New frmSelectOuterTableColumns(cn, s2.lstTables.Text)
                        If s3.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
                        ' The chosen table name is offered as the default name, and a Nothing
                        ' result adds no row.
                        Dim name As String = ProjectFunction.AskListName(Me, list, "请输入外部表名称：", s2.lstTables.Text)
                        ' Values go in by position, so the table's columns must be in the order
                        ' name, data source, SQL, which btnEdit later reads by column name.
                        If name IsNot Nothing Then list.Rows.Add(name, s1.lstTables.Text, s3.value)
                    End Using
                End Using
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' 预览外部表的行，可修改其 SQL 语句
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEdit.Click
        Dim row As DataRow = CurrentRow()
        If row Is Nothing Then Exit Sub
        ' The connection is opened from the row's stored data source name and stays open while the
        ' preview runs the SQL.
        Using cn As OleDb.OleDbConnection = ProjectFunction.OpenOuterConnection(CStr(row("DataSource")))
            Using f As New frmOuterTablePreview(cn, CStr(row("SQL")))
                f.ShowDialog(Me)
                ' The preview text box is written back into the row after the dialog closes,
                ' however it was closed.
                row("SQL") = f.TextBox1.Text
            End Using
        End Using
    End Sub

    Private Sub btnRename_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRename.Click
        Dim row As DataRow = CurrentRow()
        If row Is Nothing Then Exit Sub
        ' The current name is passed as the default; the row is renamed in place, so the sorted
        ' view moves it to its new position.
        Dim name As String = ProjectFunction.AskListName(Me, ProjectFunction.OuterTables(), "请输入新的名称：", CStr(row("Name")))
        If name IsNot Nothing Then row("Name") = name
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDelete.Click
        If CurrentRow() IsNot Nothing Then ProjectFunction.OuterTables().Rows.Remove(CurrentRow())
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
