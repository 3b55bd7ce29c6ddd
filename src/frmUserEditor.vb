Option Compare Text
''' <summary>
''' Option Compare Text makes string comparisons in this class case-insensitive.
''' 编辑一个用户：用户名、两次输入的密码、分组和角色；确定时经 User 写入 Row，新用户加入用户表。
''' </summary>
Friend Class frmUserEditor

    ''' <summary>
    ''' Row and User are Nothing until assigned.
    ''' </summary>
    Private Row As DataRow
    ''' <summary>
    ''' User is built only when OK passes validation, and its members supply the stored password,
    ''' group and role.
    ''' </summary>
    Private User As UserProperty

    Friend Sub New(ByVal row As DataRow)
        InitializeComponent()
        Me.Row = row
    End Sub

    Private Sub frmUserEditor_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        For Each group As DataRow In UserInfos.GroupTable.Rows
            cmbGroups.Items.Add(group(UserInfos.ItemNameColumn).ToString())
        Next
        For Each role As DataRow In UserInfos.RoleTable.Rows
            cmbRoles.Items.Add(role(UserInfos.ItemNameColumn).ToString())
        Next
        txtName.Text = Row(UserInfos.NameColumn).ToString()
        ' The stored password fills both boxes, so an untouched password passes the match check.
        txtPassword1.Text = Row(UserInfos.PassWordColumn).ToString()
        txtPassword2.Text = txtPassword1.Text
        ' Groups use SelectedItem, so only a listed name gets selected; roles use Text, so any
        ' stored role still shows.
        cmbGroups.SelectedItem = Row(UserInfos.GroupColumn).ToString()
        cmbRoles.Text = Row(UserInfos.RoleColumn).ToString()
    End Sub

    ''' <summary>
    ''' 用户名不能为空，也不能与其他用户相同（不分大小写）；两次输入的密码必须完全相同（区分大小写）。
    ''' </summary>
    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOk.Click
        Dim name As String = txtName.Text.Trim()
        Dim message As String = Nothing
        If name = "" Then
            message = "请输入用户名。"
        ElseIf Not String.Equals(txtPassword1.Text, txtPassword2.Text) Then
            message = "两次输入的密码不一致。"
        Else
            For Each other As DataRow In Row.Table.Rows
                ' This = follows Option Compare Text, so Tom and tom clash; the row being edited
                ' is skipped.
                If other IsNot Row AndAlso other(UserInfos.NameColumn).ToString() = name Then message = "用户 " & name & " 已经存在。"
            Next
        End If
        If message IsNot Nothing Then
            MessageBox.Show(Me, message, Text)
            Exit Sub
        End If
        User = New UserProperty
        User.PassWord = txtPassword1.Text
        User.Group = cmbGroups.Text
        User.Role = cmbRoles.Text
        Row(UserInfos.NameColumn) = name
        ' The row receives User's underscored fields, so what is stored is whatever the
        ' UserProperty setters above put there.
        Row(UserInfos.PassWordColumn) = User._PassWord
        Row(UserInfos.GroupColumn) = User._Group
        Row(UserInfos.RoleColumn) = User._Role
        ' A detached row is a new user, added only now, so cancelling leaves the table untouched.
        If Row.RowState = DataRowState.Detached Then Row.Table.Rows.Add(Row)
        DialogResult = DialogResult.OK
    End Sub
End Class
