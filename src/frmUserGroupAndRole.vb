Option Compare Text
''' <summary>
''' 增加或改名一个分组或角色；改名时 OriginalName 记下原名，原名下的用户随之改用新名。
''' </summary>
Friend Class frmUserGroupAndRole
    ''' <summary>
    ''' Row and OriginalName start as Nothing until assigned.
    ''' </summary>
    Private Row As System.Data.DataRow

    ''' <summary>
    ''' Captured at load, before the user edits the text box.
    ''' </summary>
    Private OriginalName As String

    Friend Sub New(ByVal row As System.Data.DataRow)
        InitializeComponent()
        Me.Row = row
    End Sub

    Private Sub frmUserGroupAndRole_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        OriginalName = Row(UserInfos.ItemNameColumn).ToString()
        TextBox1.Text = OriginalName
        ' The title follows the table the row belongs to: the group table gives 分组, and any other
        ' table gives 角色.
        Text = If(Row.Table Is UserInfos.GroupTable, "分组", "角色")
    End Sub

    ''' <summary>
    ''' 名称不能为空，也不能与同表的其他名称相同（不分大小写），角色名不能含逗号。
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        Dim name As String = TextBox1.Text.Trim()
        Dim message As String = Nothing
        If name = "" Then
            message = "请输入名称。"
        ElseIf name.Contains(",") Then
            message = "名称不能含有逗号。"
        Else
            For Each other As System.Data.DataRow In Row.Table.Rows
                If other IsNot Row AndAlso other(UserInfos.ItemNameColumn).ToString() = name Then message = name & " 已经存在。"
            Next
        End If
        If message IsNot Nothing Then
            MessageBox.Show(Me, message, Text)
            Exit Sub
        End If
        Row(UserInfos.ItemNameColumn) = name
        ' A detached row is new and is simply added; an existing row is renamed through
        ' RenameGroupOrRole, which runs even when the name is unchanged.
        If Row.RowState = DataRowState.Detached Then
            Row.Table.Rows.Add(Row)
        Else
            UserInfos.RenameGroupOrRole(Row.Table, OriginalName, name)
        End If
        DialogResult = DialogResult.OK
    End Sub
End Class
