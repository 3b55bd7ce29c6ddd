Option Compare Text

Partial Public Class MainForm

    ''' <summary>
    ''' 在主窗口中打开另一个项目：先保存当前项目，再为新项目的每个数据表建立页面
    ''' </summary>
    Friend Sub OpenProjectFile(ByVal path As String)
        Grid.EndEdit()
        ProjectFunction.SaveProject()
        Grid.DataSource = Nothing
        tabControl1.TabPages.Clear()
        GlobalProperties.DataTables = New DataTableCollection
        GlobalProperties.Tables = New TableCollection
        ProjectFunction.OpenProject(path)
        ShowTables()
    End Sub

End Class
