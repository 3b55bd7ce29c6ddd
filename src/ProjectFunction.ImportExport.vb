Option Compare Text

Partial Public Module ProjectFunction

    ''' <summary>
    ''' 把导入的表加入项目：随项目保存，成为一个数据表和主窗口中的一个页面。与已有的表同名时，表名后加序号。
    ''' </summary>
    Friend Function AddTable(ByVal bt As System.Data.DataTable) As Table
        ' A DataTable can belong to only one DataSet, so a table already in one is copied before
        ' being added.
        If bt.DataSet IsNot Nothing Then bt = bt.Copy()
        If FriendProperties.DbDataset Is Nothing Then FriendProperties.DbDataset = New DataSet("Project")
        Dim name As String = bt.TableName
        Dim n As Integer = 1
        ' Both the dataset and the Tables list are checked. For example, importing Orders when
        ' Orders and Orders2 exist tries Orders2, then settles on Orders3.
        Do While FriendProperties.DbDataset.Tables.Contains(bt.TableName) OrElse GlobalProperties.Tables(bt.TableName) IsNot Nothing
            n += 1
            bt.TableName = name & n
        Loop
        FriendProperties.DbDataset.Tables.Add(bt)
        Dim dt As New DataTable
        dt.BaseTable = bt
        GlobalProperties.DataTables.Add(bt.TableName, dt)
        Dim t As New Table(dt)
        GlobalProperties.Tables.Add(t)
        ' A page is added only when the main form exists. Unlike MainForm.AddTable, this neither
        ' sets the main table nor shows the new table.
        If MainForm.Instance IsNot Nothing Then
            Dim page As New C1MainTablePage
            page.Table = t
            page.Text = t._displayName
            t.Grid = MainForm.Instance.Grid
            MainForm.Instance.tabControl1.TabPages.Add(page)
        End If
        Return t
    End Function

    ''' <summary>
    ''' 项目的外部数据源：名称和 OLE DB 连接字符串
    ''' </summary>
    Friend Function OuterDataSources() As System.Data.DataTable
        Return ListTable("OuterDataSources", "Name", "ConnectionString")
    End Function

    ''' <summary>
    ''' 项目的查询：名称、数据源名称和 SQL 语句
    ''' </summary>
    Friend Function Queries() As System.Data.DataTable
        Return ListTable("Queries", "Name", "DataSource", "SQL")
    End Function

    ''' <summary>
    ''' 项目的外部表：名称、数据源名称和选取其行的 SQL 语句
    ''' </summary>
    Friend Function OuterTables() As System.Data.DataTable
        Return ListTable("OuterTables", "Name", "DataSource", "SQL")
    End Function

    ''' <summary>
    ''' 以名称为主键的项目自用表，缺少的文本列补上
    ''' </summary>
    Private Function ListTable(ByVal name As String, ByVal ParamArray columns As String()) As System.Data.DataTable
        Dim dt As System.Data.DataTable = SystemTable(name)
        For Each c As String In columns
            If Not dt.Columns.Contains(c) Then dt.Columns.Add(c, GetType(String))
        Next
        ' The first listed column, the name, becomes the primary key that Rows.Find in
        ' OpenOuterConnection and AskListName relies on. Existing columns and keys are kept.
        If dt.PrimaryKey.Length = 0 Then dt.PrimaryKey = {dt.Columns(columns(0))}
        Return dt
    End Function

    ''' <summary>
    ''' 打开指定名称的外部数据源的连接（需要 Windows 的 OLE DB 提供程序），连接前执行BeforeConnectOuterDataSource
    ''' </summary>
    Friend Function OpenOuterConnection(ByVal dataSource As String) As OleDb.OleDbConnection
        EventCode.Raise("BeforeConnectOuterDataSource", EventArgs.Empty)
        ' An unknown data source name makes Rows.Find return Nothing, so this line throws before
        ' any connection is created. The caller owns the returned open connection.
        Dim cn As New OleDb.OleDbConnection(CStr(OuterDataSources().Rows.Find(dataSource)("ConnectionString")))
        cn.Open()
        Return cn
    End Function

    ''' <summary>
    ''' 连接中的数据表名称
    ''' </summary>
    Friend Function OuterTableNames(ByVal cn As OleDb.OleDbConnection) As List(Of String)
        Dim names As New List(Of String)
        For Each r As DataRow In cn.GetSchema("Tables").Rows
            ' Only base tables are kept, leaving out views and system tables. The type test
            ' ignores case under Option Compare Text.
            If CStr(r("TABLE_TYPE")) = "TABLE" Then names.Add(CStr(r("TABLE_NAME")))
        Next
        Return names
    End Function

    ''' <summary>
    ''' 用方括号括起表名或列名，其中的右方括号写两次
    ''' </summary>
    Friend Function QuoteName(ByVal name As String) As String
        ' For example, a]b becomes [a]]b], so a bracket inside the name cannot close it early.
        Return "[" & name.Replace("]", "]]") & "]"
    End Function

    ''' <summary>
    ''' 选取表中所列各列的 SQL 语句
    ''' </summary>
    Friend Function SelectString(ByVal table As String, ByVal columns As IEnumerable(Of String)) As String
        ' For example, table Order Items with columns Id and Qty gives SELECT [Id], [Qty] FROM
        ' [Order Items].
        Return "SELECT " & String.Join(", ", columns.Select(AddressOf QuoteName)) & " FROM " & QuoteName(table)
    End Function

    ''' <summary>
    ''' 请用户输入列表中新的名称；取消、空名称或已有的名称（提示后）返回 Nothing
    ''' </summary>
    Friend Function AskListName(ByVal owner As Form, ByVal list As System.Data.DataTable, ByVal prompt As String, Optional ByVal defaultName As String = "") As String
        ' InputBox returns an empty string on Cancel, so cancelling and entering only spaces both
        ' return Nothing.
        Dim name As String = InputBox(prompt, owner.Text, defaultName).Trim()
        If name = "" Then Return Nothing
        ' Find searches the list's primary key, so the list must have one, as ListTable ensures.
        If list.Rows.Find(name) IsNot Nothing Then
            MessageBox.Show(owner, "已有名为 " & name & " 的项。", owner.Text)
            Return Nothing
        End If
        Return name
    End Function

End Module
