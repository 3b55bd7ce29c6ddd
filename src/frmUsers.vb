''' <summary>
''' 用户管理：lstUsers 列出用户、分组或角色之一，增加、修改、删除作用于列出的表。
''' </summary>
Friend Class frmUsers
    '正在列出的表：用户表、分组表或角色表
    Private _List As System.Data.DataTable

    ''' <summary>
    ''' 关闭窗口。
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button4.Click
        Me.Close()
    End Sub

    Private Sub frmUsers_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ShowList(UserInfos.UserTable)
    End Sub

    Private Sub frmUsers_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        UserStore.Instance.Load()
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        ShowList(UserInfos.UserTable)
    End Sub

    Private Sub btnGroup_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnGroup.Click
        ShowList(UserInfos.GroupTable)
    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button2.Click
        ShowList(UserInfos.RoleTable)
    End Sub

    ''' <summary>
    ''' 列出一个表，不显示密码和指纹。
    ''' </summary>
    Private Sub ShowList(ByVal table As System.Data.DataTable)
        _List = table
        ' Grid columns are generated when the data source is set, so visibility can only be set
        ' after this assignment.
        lstUsers.DataSource = table
        For Each column As DataGridViewColumn In lstUsers.Columns
            column.Visible = column.Name <> UserInfos.PassWordColumn AndAlso column.Name <> UserInfos.FingerColumn
        Next
        ' Fingerprint capture (Button3) is offered only while users are listed, because it writes
        ' the user table's FingerColumn.
        Button3.Enabled = table Is UserInfos.UserTable
    End Sub

    ''' <summary>
    ''' 选定的行（单击行标题选定的，Mono不一定把它设为CurrentRow），否则当前行；没有时为 Nothing。
    ''' </summary>
    Private Function CurrentRow() As DataRow
        Dim row As DataGridViewRow = If(lstUsers.SelectedRows.Count > 0, lstUsers.SelectedRows(0), lstUsers.CurrentRow)
        If row Is Nothing Then Return Nothing
        ' The bound item is a DataRowView because the grid's source is a DataTable. Its Row is the
        ' table's own row.
        Return CType(row.DataBoundItem, DataRowView).Row
    End Function

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAdd.Click
        ' NewRow gives a detached row with the table's columns. Here it is passed to the editor
        ' without being added to _List.
        Edit(_List.NewRow())
    End Sub

    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEdit.Click
        If CurrentRow() IsNot Nothing Then Edit(CurrentRow())
    End Sub

    ''' <summary>
    ''' 用户用 frmUserEditor 编辑，分组和角色用 frmUserGroupAndRole 编辑。
    ''' </summary>
    Private Sub Edit(ByVal row As DataRow)
        ' The table object itself, not its name, decides which editor opens.
        If _List Is UserInfos.UserTable Then
            Using f As New frmUserEditor(row)
                f.ShowDialog(Me)
            End Using
        Else
            Using f As New frmUserGroupAndRole(row)
                f.ShowDialog(Me)
            End Using
        End If
    End Sub

    ''' <summary>
    ''' 删除当前行；删除分组或角色时，用户不再属于它。
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDelete.Click
        Dim row As DataRow = CurrentRow()
        If row Is Nothing Then Exit Sub
        ' The name is read while the row is still in the table, and memberships are cleared by
        ' renaming to "" before the row is removed.
        If _List IsNot UserInfos.UserTable Then UserInfos.RenameGroupOrRole(_List, row(UserInfos.ItemNameColumn).ToString(), "")
        _List.Rows.Remove(row)
    End Sub

    ''' <summary>
    ''' 为当前用户采集指纹，取得的指纹特征存入用户表。
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button3.Click
        Dim row As DataRow = CurrentRow()
        If row Is Nothing Then Exit Sub
        Using f As New frmGetFinger
            ' The template is stored only when the dialog closes with OK. Cancelling leaves the
            ' old fingerprint value in place.
            If f.ShowDialog(Me) = DialogResult.OK Then row(UserInfos.FingerColumn) = f.Template
        End Using
    End Sub
End Class
