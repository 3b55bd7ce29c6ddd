''' <summary>
''' Designer part supplies the list box and its buttons.
''' </summary>
Friend Class frmOuterDataSourceList
    ''' <summary>
    ''' Set when a data source is added, changed or deleted.
    ''' </summary>
    Friend MustReload As Boolean = False

    ''' <summary>
    ''' 列出项目的外部数据源
    ''' </summary>
    Private Sub frmOuterDataSourceList_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        DataSourceList.DisplayMember = "Name"
        ' The view is live over the project's table with an empty filter, sorted by Name and
        ' showing only current rows, so rows added or removed below appear or vanish in the list
        ' without rebinding.
        DataSourceList.DataSource = New DataView(ProjectFunction.OuterDataSources(), "", "Name", DataViewRowState.CurrentRows)
    End Sub

    Private Function CurrentRow() As DataRow
        Dim drv As DataRowView = TryCast(DataSourceList.SelectedItem, DataRowView)
        ' Gives Nothing when no item is selected, so each button handler can exit early on an
        ' empty list.
        Return If(drv Is Nothing, Nothing, drv.Row)
    End Function

    ''' <summary>
    ''' 输入新数据源的名称和连接字符串
    ''' </summary>
    Private Sub Add_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Add.Click
        Dim list As System.Data.DataTable = ProjectFunction.OuterDataSources()
        Dim name As String = ProjectFunction.AskListName(Me, list, "请输入数据源名称：")
        If name Is Nothing Then Exit Sub
        ' The row is created detached and named first so the editor sees the name; it joins the
        ' table only after the editor returns OK, so cancelling leaves the table untouched.
        Dim row As DataRow = list.NewRow()
        row("Name") = name
        Using f As New frmOutDataSourceEditor(row)
            If f.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        End Using
        list.Rows.Add(row)
        MustReload = True
    End Sub

    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEdit.Click
        If CurrentRow() Is Nothing Then Exit Sub
        Using f As New frmOutDataSourceEditor(CurrentRow())
            f.ShowDialog(Me)
            MustReload = MustReload OrElse f.MustReload
        End Using
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDelete.Click
        If CurrentRow() Is Nothing Then Exit Sub
        ' Removing the row from the table also drops it from the bound view, so the list updates
        ' by itself.
        ProjectFunction.OuterDataSources().Rows.Remove(CurrentRow())
        MustReload = True
    End Sub

    ''' <summary>
    ''' 预览数据源中的表（需要 Windows 的 OLE DB 提供程序）
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        If CurrentRow() Is Nothing Then Exit Sub
        Try
            Using f As New frmOuterDataSourcePreview(CStr(CurrentRow()("Name")))
                f.ShowDialog(Me)
                MustReload = MustReload OrElse f.MustReload
            End Using
        Catch ex As OleDb.OleDbException
            MessageBox.Show(Me, "无法连接：" & ex.Message, Text)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Close()
    End Sub

End Class
