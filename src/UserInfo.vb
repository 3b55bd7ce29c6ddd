Option Compare Text

''' <summary>
''' 登录用户的信息：用户名、分组和角色，取自项目的用户表
''' </summary>
Partial Public Class UserInfo
    Private ReadOnly _Name As String
    Private ReadOnly _Group As String
    Private ReadOnly _Role As String
    ''' <summary>
    ''' When the type text names no enum member, TryParse writes the enum's default value into
    ''' _Type.
    ''' </summary>
    Private ReadOnly _Type As UserTypeEnum

    ''' <summary>
    ''' 用户表的类型列（TypeColumn）中的 User、Administrator 或 Developer 为用户类型，其余（如空）为 User
    ''' </summary>
    Friend Sub New(ByVal row As DataRow)
        ' ToString on a DBNull cell gives an empty string, so a missing name, group or role
        ' becomes "" instead of raising an error.
        _Name = row(UserInfos.NameColumn).ToString()
        _Group = row(UserInfos.GroupColumn).ToString()
        _Role = row(UserInfos.RoleColumn).ToString()
        ' Matching ignores case, so "developer" and "Developer" give the same type; the Boolean
        ' that TryParse returns is not used.
        [Enum].TryParse(row(UserInfos.TypeColumn).ToString(), True, _Type)
    End Sub

    ''' <summary>
    ''' 用户类型：普通用户、管理员或开发者
    ''' </summary>
    Public ReadOnly Property [Type]() As UserTypeEnum
        Get
            Return _Type
        End Get
    End Property

    ''' <summary>
    ''' 用户名
    ''' </summary>
    Public ReadOnly Property Name() As String
        Get
            Return _Name
        End Get
    End Property

    ''' <summary>
    ''' 用户所在的分组
    ''' </summary>
    Public ReadOnly Property Group() As String
        Get
            Return _Group
        End Get
    End Property

    ''' <summary>
    ''' 用户的角色，多个角色以逗号分隔
    ''' </summary>
    Public ReadOnly Property Role() As String
        Get
            Return _Role
        End Get
    End Property
End Class

''' <summary>
''' 项目的用户，可按用户名（不分大小写）取得。用户、分组和角色是项目自用的表，随项目保存。
''' </summary>
Partial Public Class UserInfos
    Inherits ObjectModel.KeyedCollection(Of String, UserInfo)

    Friend Const NameColumn As String = "用户名"
    Friend Const PassWordColumn As String = "密码"
    Friend Const GroupColumn As String = "分组"
    Friend Const RoleColumn As String = "角色"
    Friend Const FingerColumn As String = "指纹"
    Friend Const TypeColumn As String = "类型"
    '分组表和角色表的唯一列
    Friend Const ItemNameColumn As String = "名称"
    Private Const UserTableName As String = "Users"

    Public Sub New()
        ' With the case-insensitive comparer, "Admin" and "ADMIN" are the same key, so a second
        ' row whose name differs only in case makes Add in Load throw ArgumentException.
        MyBase.New(StringComparer.OrdinalIgnoreCase)
    End Sub

    Protected Overrides Function GetKeyForItem(ByVal item As UserInfo) As String
        ' The key is the name read when the UserInfo was built; _Name is read-only, so the key
        ' cannot drift from the item.
        Return item.Name
    End Function

    ''' <summary>
    ''' 从项目的用户表重新读入用户；项目没有用户表时为空
    ''' </summary>
    Friend Sub Load()
        ' Clearing first means a reload drops users deleted from the table, and an early exit
        ' below leaves the collection empty.
        Clear()
        ' The check uses the prefixed table name; with no open dataset or no such table, the
        ' collection stays empty and lookups find nothing.
        If FriendProperties.DbDataset Is Nothing OrElse Not FriendProperties.DbDataset.Tables.Contains(ProjectFunction.SystemTablePrefix & UserTableName) Then Exit Sub
        For Each row As DataRow In UserTable.Rows
            Add(New UserInfo(row))
        Next
    End Sub

    ''' <summary>
    ''' 项目的用户表
    ''' </summary>
    Friend Shared Function UserTable() As System.Data.DataTable
        ' Any listed column missing from the table is added, so UserInfo can always read the name,
        ' group, role and type columns, even from a table that lacked some of them.
        Return SystemTable(UserTableName, NameColumn, PassWordColumn, GroupColumn, RoleColumn, FingerColumn, TypeColumn)
    End Function

    ''' <summary>
    ''' 项目的分组表
    ''' </summary>
    Friend Shared Function GroupTable() As System.Data.DataTable
        Return SystemTable("UserGroups", ItemNameColumn)
    End Function

    ''' <summary>
    ''' 项目的角色表
    ''' </summary>
    Friend Shared Function RoleTable() As System.Data.DataTable
        Return SystemTable("UserRoles", ItemNameColumn)
    End Function

    ''' <summary>
    ''' Columns added by name only get the default String type; columns that already exist keep
    ''' their current type.
    ''' </summary>
    Private Shared Function SystemTable(ByVal name As String, ByVal ParamArray columns() As String) As System.Data.DataTable
        Dim table As System.Data.DataTable = ProjectFunction.SystemTable(name)
        For Each column As String In columns
            If Not table.Columns.Contains(column) Then table.Columns.Add(column)
        Next
        Return table
    End Function

    ''' <summary>
    ''' 分组或角色改名后，原名下的用户随之改用新名；newName 为空表示删除，用户不再属于它
    ''' </summary>
    Friend Shared Sub RenameGroupOrRole(ByVal table As System.Data.DataTable, ByVal oldName As String, ByVal newName As String)
        ' This is a reference comparison: the table counts as the group table only if it is the
        ' same instance GroupTable returns, and every other table is handled as the role table.
        Dim isGroup As Boolean = table Is GroupTable()
        For Each row As DataRow In UserTable.Rows
            If isGroup Then
                ' With Option Compare Text, = ignores case here, so renaming "Sales" also moves
                ' users whose group is "sales".
                If row(GroupColumn).ToString() = oldName Then row(GroupColumn) = newName
            Else
                Dim roles As New List(Of String)
                ' Roles form a comma-separated list: renaming B to D turns "A,B,C" into "A,D,C",
                ' and deleting B (newName "") gives "A,C". Empty entries, such as those from ",,"
                ' or a blank cell, are also dropped.
                For Each role As String In row(RoleColumn).ToString().Split(","c)
                    If role = oldName Then role = newName
                    If role <> "" Then roles.Add(role)
                Next
                row(RoleColumn) = String.Join(",", roles)
            End If
        Next
    End Sub
End Class
