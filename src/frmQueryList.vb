''' <summary>
''' Designer part also wires a context menu with two items.
''' </summary>
Public Class frmQueryList

    ''' <summary>
    ''' 列出项目的查询
    ''' </summary>
    Private Sub frmQueryList_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        lstTables.DisplayMember = "Name"
        ' Live view over the project's queries, sorted by Name and hiding deleted rows, so
        ' additions, renames and deletions appear without rebinding.
        lstTables.DataSource = New DataView(ProjectFunction.Queries(), "", "Name", DataViewRowState.CurrentRows)
    End Sub

    Private Function CurrentRow() As DataRow
        Dim drv As DataRowView = TryCast(lstTables.SelectedItem, DataRowView)
        Return If(drv Is Nothing, Nothing, drv.Row)
    End Function

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAdd.Click
        ' The menu opens just below the button's left edge and offers the two ways of starting a
        ' query, handled by SelectString_Click and JoinTableBuilder_Click.
        ContextMenuStrip1.Show(btnAdd, New Point(0, btnAdd.Height))
    End Sub

    ''' <summary>
    ''' 命名新查询，在查询编辑器中完成后加入列表
    ''' </summary>
    Private Sub AddQuery(ByVal dataSource As String, ByVal sql As String)
        ' Shared by both menu items: the row is named, filled and handed to the editor while still
        ' detached, and joins the table only on OK, so a cancelled name or editor adds nothing.
        Dim list As System.Data.DataTable = ProjectFunction.Queries()
        Dim name As String = ProjectFunction.AskListName(Me, list, "请输入查询名称：")
        If name Is Nothing Then Exit Sub
        Dim row As DataRow = list.NewRow()
        row("Name") = name
        row("DataSource") = dataSource
        row("SQL") = sql
        Using f As New frmQueryEditor(row)
            If f.ShowDialog(Me) = DialogResult.OK Then list.Rows.Add(row)
        End Using
    End Sub

    Private Sub SelectString_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SelectString.Click
        ' A blank query starts with no data source and empty SQL for the editor to fill in.
        AddQuery(Nothing, "")
    End Sub

    ''' <summary>
    ''' 选择数据源、其中的表和列，生成查询语句（需要 Windows 的 OLE DB 提供程序）
    ''' </summary>
    Private Sub JoinTableBuilder_Click(ByVal sender As Object, ByVal e As EventArgs) Handles JoinTableBuilder.Click
        ' Same three-step pick as adding an outer table; the column selection's value becomes the
        ' query SQL, and the connection stays open while AddQuery runs its dialogs.
        Using s1 As New frmSelectTable("选择数据源", ProjectFunction.OuterDataSources().Rows.Cast(Of DataRow).Select(Function(r) CStr(r("Name"))))
            If s1.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            Using cn As OleDb.OleDbConnection = ProjectFunction.OpenOuterConnection(s1.lstTables.Text)
                Using s2 As New frmSelectTable("选择表", ProjectFunction.OuterTableNames(cn))
                    If s2.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
                    Using s3 As New frmSelectOuterTableColumns(cn, s2.lstTables.Text)
                        If s3.ShowDialog(Me) = DialogResult.OK Then AddQuery(s1.lstTables.Text, s3.value)
                    End Using
                End Using
            End Using
        End Using
    End Sub

    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEdit.Click
        If CurrentRow() Is Nothing Then Exit Sub
        ' The editor is given the stored row itself rather than a detached copy, so whatever it
        ' writes lands in the project table directly.
        Using f As New frmQueryEditor(CurrentRow())
            f.ShowDialog(Me)
        End Using
    End Sub

    Private Sub btnRename_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRename.Click
        Dim row As DataRow = CurrentRow()
        If row Is Nothing Then Exit Sub
        ' The current name is the default answer; a Nothing result from the prompt leaves the row
        ' unchanged.
        Dim name As String = ProjectFunction.AskListName(Me, ProjectFunction.Queries(), "请输入新的名称：", CStr(row("Name")))
        If name IsNot Nothing Then row("Name") = name
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDelete.Click
        ' Removing the row also drops it from the view; nothing happens when no item is selected.
        If CurrentRow() IsNot Nothing Then ProjectFunction.Queries().Rows.Remove(CurrentRow())
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()

    End Sub

End Class
