Option Compare Text

Partial Public Module ProjectFunction

    ''' <summary>
    ''' 把导入的表加入项目：随项目保存，成为一个数据表和主窗口中的一个页面。与已有的表同名时，表名后加序号。
    ''' </summary>
    Friend Function AddTable(ByVal bt As System.Data.DataTable) As Table
        If bt.DataSet IsNot Nothing Then bt = bt.Copy()
        If FriendProperties.DbDataset Is Nothing Then FriendProperties.DbDataset = New DataSet("Project")
        Dim name As String = bt.TableName
        Dim n As Integer = 1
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
        If MainForm.Instance IsNot Nothing Then
            Dim page As New C1MainTablePage
            page.Table = t
            page.Text = t._displayName
            t.Grid = MainForm.Instance.Grid
            MainForm.Instance.tabControl1.TabPages.Add(page)
        End If
        Return t
    End Function

End Module
