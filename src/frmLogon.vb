Option Explicit On
Option Infer Off
Option Strict On
Friend Class frmLogon

    Private _UserTable As System.Data.DataTable
    Private _GroupTable As System.Data.DataTable
    Private _SplashState As SplashFormStateEnum
    ''' <summary>
    ''' Set only after a correct password; Logon copies it to GlobalProperties.User.
    ''' </summary>
    Friend UserInfo As UserInfo
    Private _Args() As String
    Private _Edited As Boolean

    ''' <summary>
    ''' Any cell edit sets _Edited, and it stays True until something resets it.
    ''' </summary>
    Private Sub C1FlexGrid1_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles C1FlexGrid1.AfterEdit
        _Edited = True
    End Sub

    ''' <summary>
    ''' 项目有用户时请用户登录，登录的用户成为 GlobalProperties.User；用户取消登录时返回 False。
    ''' </summary>
    Friend Shared Function Logon() As Boolean
        ' Cleared first, so a cancelled logon or a project without users leaves no user from
        ' before.
        GlobalProperties.User = Nothing
        UserStore.Instance.Load()
        ' With no users stored, logon succeeds without showing the form.
        If UserStore.Instance.Count = 0 Then Return True
        Using f As New frmLogon
            ' Cancel returns False, and User stays Nothing.
            If f.ShowDialog() <> DialogResult.OK Then Return False
            GlobalProperties.User = f.UserInfo
        End Using
        Return True
    End Function

    Private Sub frmLogon_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        _UserTable = UserInfos.UserTable()
        ' DisplayMember is set before DataSource, so the list shows user names from the start.
        lstUsers.DisplayMember = UserInfos.NameColumn
        lstUsers.DataSource = _UserTable
        ' Shows the project's tip text; a wrong password later replaces it.
        logtip.Text = SharedState._projectSettings.LogTip
    End Sub

    ''' <summary>
    ''' 密码区分大小写；密码不对时在 logtip 中提示，窗口不关闭。
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        ' The list is bound to a DataTable, so its selected item is a DataRowView.
        Dim row As DataRow = CType(lstUsers.SelectedItem, DataRowView).Row
        ' String.Equals compares ordinally, which makes the password check case-sensitive.
        If Not String.Equals(row(UserInfos.PassWordColumn).ToString(), txtPassWord.Text) Then
            logtip.Text = "密码错误，请重新输入。"
            txtPassWord.Focus()
            txtPassWord.SelectAll()
            Return
        End If
        ' The user info is taken from UserStore by name, not from the bound row.
        UserInfo = UserStore.Instance(row(UserInfos.NameColumn).ToString())
        DialogResult = DialogResult.OK
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        DialogResult = DialogResult.Cancel
    End Sub

End Class
