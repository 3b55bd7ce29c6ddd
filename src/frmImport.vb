''' <summary>
''' Imports tables from an OLE DB source into the project as new tables. One connection is created
''' by the ConnectionString setter and shared by listing, preview and import; FormClosed closes it.
''' If the caller sets ConnectionString before the form loads, the tables are listed at once;
''' otherwise Button1 collects a connection string through frmOutDataSourceEditor and lists them
''' then. Selecting a table previews it in Grid, and chkAll switches between importing the one
''' selected table under the name in TextBox1 and importing every listed table under its own name.
''' </summary>
Friend Class frmImport
    ''' <summary>
    ''' This stays Nothing until ConnectionString is set. ShowTables, the preview and the import all
    ''' use it without a null check, and they run only after tables have been listed from it.
    ''' </summary>
    Private _Connection As System.Data.OleDb.OleDbConnection

    Friend WriteOnly Property ConnectionString() As String
        Set(ByVal value As String)
            ' The same connection object is reused when the string changes. An open
            ' OleDbConnection rejects a new ConnectionString, which is why Button1 closes it
            ' before setting the string.
            If _Connection Is Nothing Then _Connection = New System.Data.OleDb.OleDbConnection
            _Connection.ConnectionString = value
        End Set
    End Property

    ''' <summary>
    ''' 已有连接字符串时列出其中的表
    ''' </summary>
    Private Sub frmImport_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        If _Connection IsNot Nothing Then ShowTables()
    End Sub

    ''' <summary>
    ''' 打开连接，在 lstTables 中列出其中的表
    ''' </summary>
    Private Sub ShowTables()
        ' The list is cleared first, so a failed connection leaves it empty instead of showing
        ' tables from the previous source.
        lstTables.Items.Clear()
        Try
            ' An already open connection is not opened again, because Open on an open connection
            ' throws. Only OleDbException is caught; any other error propagates.
            If _Connection.State <> ConnectionState.Open Then _Connection.Open()
            lstTables.Items.AddRange(ProjectFunction.OuterTableNames(_Connection).ToArray())
        Catch ex As OleDb.OleDbException
            MessageBox.Show(Me, "无法连接：" & ex.Message, Text)
        End Try
        ' Setting SelectedIndex raises SelectedIndexChanged, so the first table is previewed right
        ' away.
        If lstTables.Items.Count > 0 Then lstTables.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' 输入或生成连接字符串，重新列出表
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        ' A new row from the data-source table is used only to pass the connection string to and
        ' from the editor dialog.
        Dim row As DataRow = ProjectFunction.OuterDataSources().NewRow()
        row("ConnectionString") = If(_Connection Is Nothing, "", _Connection.ConnectionString)
        Using f As New frmOutDataSourceEditor(row)
            ' Exit Sub inside Using still disposes the dialog. On cancel, the connection and the
            ' list stay as they were.
            If f.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        End Using
        ' The connection is closed before the setter changes its string.
        _Connection?.Close()
        ConnectionString = CStr(row("ConnectionString"))
        ShowTables()
    End Sub

    ''' <summary>
    ''' The selection handler is called with Nothing for both sender and e, so it must not use
    ''' either.
    ''' </summary>
    Private Sub chkAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAll.CheckedChanged
        ' Re-running the selection handler makes the enabled state and the preview follow the
        ' check box.
        lstTables_SelectedIndexChanged(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' 选中全部表时不能再选单个表；否则在 Grid 中预览所选的表。
    ''' </summary>
    Private Sub lstTables_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstTables.SelectedIndexChanged
        lstTables.Enabled = Not chkAll.Checked
        TextBox1.Enabled = Not chkAll.Checked
        If chkAll.Checked OrElse lstTables.SelectedIndex < 0 Then
            Grid.DataSource = Nothing
            Return
        End If
        TextBox1.Text = lstTables.Text
        Dim dt As New System.Data.DataTable
        ' Closing brackets in the name are doubled so the bracketed name stays intact. For
        ' example, the table a]b becomes [a]]b].
        Using da As New System.Data.OleDb.OleDbDataAdapter("SELECT * FROM [" & lstTables.Text.Replace("]", "]]") & "]", _Connection)
            da.Fill(dt)
        End Using
        Grid.DataSource = dt
    End Sub

    ''' <summary>
    ''' 把所选的表（以 TextBox1 中的名称）或全部表作为新表导入项目
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button3.Click
        ' Import needs at least one listed table. In single-table mode it also needs a selected
        ' table and a non-blank name.
        If lstTables.Items.Count = 0 OrElse (Not chkAll.Checked AndAlso (lstTables.SelectedIndex < 0 OrElse TextBox1.Text.Trim() = "")) Then
            MessageBox.Show(Me, "请选择要导入的表并输入表名。", Text)
            Exit Sub
        End If
        Dim names As List(Of String) = If(chkAll.Checked, lstTables.Items.Cast(Of String).ToList(), New List(Of String) From {lstTables.Text})
        Dim last As Table = Nothing
        For Each name As String In names
            ' In all-tables mode each new table keeps its source name. In single mode it takes the
            ' typed name; for example, source Sheet1 with TextBox1 set to Orders gives a table
            ' named Orders.
            Dim dt As New System.Data.DataTable(If(chkAll.Checked, name, TextBox1.Text.Trim()))
            Using da As New System.Data.OleDb.OleDbDataAdapter("SELECT * FROM " & ProjectFunction.QuoteName(name), _Connection)
                da.Fill(dt)
            End Using
            last = ProjectFunction.AddTable(dt)
        Next
        ' The check above guarantees at least one name, so the loop runs at least once before the
        ' last imported table is shown.
        last.Show()
        DialogResult = DialogResult.OK
    End Sub

    Private Sub frmImport_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        ' The null-conditional call is needed because the connection may never have been created.
        _Connection?.Close()
    End Sub

End Class
