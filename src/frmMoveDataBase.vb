Option Compare Text
''' <summary>
''' Dialog that lists tables in C1FlexGrid1 for moving between databases.
''' 项目的数据都保存在项目文件中：表格列出各表及其所在的数据库（项目文件），在“新位置”中填写文件夹，即把项目文件移到该文件夹。
''' </summary>
Public Class frmMoveDataBase
    ''' <summary>
    ''' Nothing until assigned; any use before that throws.
    ''' </summary>
    Dim dt As DataTable
    ''' <summary>
    ''' Names of all tables, captured once at load, one grid row each.
    ''' </summary>
    Dim lst As List(Of String)

    Private Sub frmMoveDataBase_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        lst = GlobalProperties.DataTables.Select(Function(t) t.Name).ToList
        C1FlexGrid1.Columns.Add("Table", "表")
        C1FlexGrid1.Columns.Add("DataBase", "数据库")
        C1FlexGrid1.Columns.Add("NewFolder", "新位置")
        ' Only the new-location column can be edited, and no blank extra row is offered.
        C1FlexGrid1.AllowUserToAddRows = False
        C1FlexGrid1.Columns(0).ReadOnly = True
        C1FlexGrid1.Columns(1).ReadOnly = True
        For Each name As String In lst
            ' Every row shows the same project file, since all tables are stored in it.
            C1FlexGrid1.Rows.Add(name, GlobalProperties.ProjectFile, "")
        Next
        ' The current folder is shown as an absolute path for reference.
        Label2.Text = IO.Path.GetDirectoryName(IO.Path.GetFullPath(GlobalProperties.ProjectFile))
    End Sub

    ''' <summary>
    ''' 项目文件移到所填的文件夹（各表同在一个项目文件中，填了新位置的第一行为准）；目标已有同名文件时不移动
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Appending "" turns an empty cell into "", so Trim cannot fail; the first non-blank cell
        ' in row order decides the target folder.
        Dim folder As String = C1FlexGrid1.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(2).Value & "").FirstOrDefault(Function(v) v.Trim <> "")
        If folder Is Nothing Then
            Me.DialogResult = DialogResult.Cancel
            Exit Sub
        End If
        Dim oldPath As String = GlobalProperties.ProjectFile
        Dim newPath As String = IO.Path.Combine(folder.Trim, IO.Path.GetFileName(oldPath))
        ' Paths are compared in full form and case-insensitively; a target equal to the current
        ' location closes with OK and moves nothing.
        If String.Equals(IO.Path.GetFullPath(newPath), IO.Path.GetFullPath(oldPath), StringComparison.OrdinalIgnoreCase) Then
            Me.DialogResult = DialogResult.OK
            Exit Sub
        End If
        ' An existing file of the same name in the target folder blocks the move and keeps the
        ' dialog open.
        If IO.File.Exists(newPath) Then
            MessageBox.Show(Me, "文件 " & newPath & " 已经存在！", Text)
            Exit Sub
        End If
        Try
            ' The order matters: create the folder, point ProjectFile at the new path, save there,
            ' and only then delete the old file.
            IO.Directory.CreateDirectory(folder.Trim)
            GlobalProperties.ProjectFile = newPath
            ProjectFunction.SaveProject()
            IO.File.Delete(oldPath)
        Catch ex As Exception When TypeOf ex Is IO.IOException OrElse TypeOf ex Is UnauthorizedAccessException OrElse TypeOf ex Is ArgumentException
            ' On failure ProjectFile is set back to the old path, so the project keeps referring
            ' to its original location.
            GlobalProperties.ProjectFile = oldPath
            MessageBox.Show(Me, ex.Message, Text)
            Exit Sub
        End Try
        Me.DialogResult = DialogResult.OK
    End Sub
End Class
