''' <summary>
''' 附件窗口：图片列的附件在 PictureViewer1 中，文件列的附件在 FileManager 中
''' </summary>
Friend Class frmPictureViewer

    ''' <summary>
    ''' 显示表 table 当前行中列 colName 的附件：图片列用 PictureViewer1，文件列换成 FileManager
    ''' </summary>
    Friend Sub New(ByVal table As Table, ByVal colName As String)
        InitializeComponent()
        Text = colName
        If table.DataColOf(colName).AttachKind = ExtendColumnTypeEnum.File Then
            Controls.Remove(PictureViewer1)
            Dim manager As New FileManager With {.Dock = DockStyle.Fill, .Name = "FileManager1"}
            Controls.Add(manager)
            manager.Bind(table, colName)
        Else
            PictureViewer1.Bind(table, colName)
        End If
    End Sub

End Class
