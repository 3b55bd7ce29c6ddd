Option Compare Text

Imports System
Imports System.IO
Imports System.Data.OleDb
Imports System.Windows.Forms

''' <summary>
''' Preview of an outer data source's tables, with rename and delete.
''' </summary>
Friend Class frmOuterDataSourcePreview

    ''' <summary>
    ''' Opened in the constructor and kept open while the form lives. Every query and command here
    ''' uses it, and FormClosed closes it.
    ''' </summary>
    Dim ole As OleDbConnection
    ''' <summary>
    ''' Used only to build the window title.
    ''' </summary>
    Dim Path As String '文件路径
    ''' <summary>
    ''' Mirrors TableList.SelectedIndex. At -1, with no table selected, rename and delete return at
    ''' once.
    ''' </summary>
    Dim SelectedTable As Integer
    Friend MustReload As Boolean '表明是否需要重新绑定数据源

    ''' <summary>
    ''' 打开指定名称的外部数据源，列出其中的表
    ''' </summary>
    Friend Sub New(ByVal dataSource As String)
        InitializeComponent()
        ole = ProjectFunction.OpenOuterConnection(dataSource)
        Path = ole.DataSource
        ' The title gains the data source, as in "Preview - C:\data\a.mdb".
        Text = Text & " - " & Path
        TableList.DataSource = ProjectFunction.OuterTableNames(ole)
    End Sub

    Private Sub TableList_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TableList.SelectedIndexChanged
        SelectedTable = TableList.SelectedIndex
        ' An empty list or a cleared selection gives -1. The grid is then emptied instead of still
        ' showing the previous table.
        If SelectedTable < 0 Then
            C1FlexGrid1.DataSource = Nothing
            Return
        End If
        Dim dt As New System.Data.DataTable
        ' Every row of the table is read into memory before the grid shows it.
        Using da As New OleDbDataAdapter("SELECT * FROM " & ProjectFunction.QuoteName(TableList.Text), ole)
            da.Fill(dt)
        End Using
        C1FlexGrid1.DataSource = dt
    End Sub

    ''' <summary>
    ''' Runs one statement on the shared connection.
    ''' </summary>
    Private Sub Execute(ByVal sql As String)
        Using cmd As New OleDbCommand(sql, ole)
            cmd.ExecuteNonQuery()
        End Using
        ' Reached only if the statement did not throw, so a failed statement leaves MustReload as
        ' it was.
        MustReload = True
    End Sub

    ''' <summary>
    ''' 把所选的表复制为新名称的表，再删除原表
    ''' </summary>
    Private Sub btnRename_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRename.Click
        If SelectedTable < 0 Then Exit Sub
        Dim oldName As String = TableList.Text
        Dim newName As String = InputBox("请输入新的表名：", Text, oldName).Trim()
        If newName = "" OrElse newName = oldName Then Exit Sub
        ' Renaming is copy-then-drop. If the copy throws, the drop below never runs and the old
        ' table survives.
        Execute("SELECT * INTO " & ProjectFunction.QuoteName(newName) & " FROM " & ProjectFunction.QuoteName(oldName))
        Execute("DROP TABLE " & ProjectFunction.QuoteName(oldName))
        ' Rebinding reloads the names, so the list no longer shows the dropped old name.
        TableList.DataSource = ProjectFunction.OuterTableNames(ole)
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDelete.Click
        If SelectedTable < 0 Then Exit Sub
        ' Only a Yes answer goes on to drop the table.
        If MessageBox.Show(Me, "删除表 " & TableList.Text & "？", Text, MessageBoxButtons.YesNo) <> DialogResult.Yes Then Exit Sub
        Execute("DROP TABLE " & ProjectFunction.QuoteName(TableList.Text))
        TableList.DataSource = ProjectFunction.OuterTableNames(ole)
    End Sub

    Private Sub frmOuterDataSourcePreview_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        ' Releases the connection opened in the constructor.
        ole.Close()
    End Sub

End Class
