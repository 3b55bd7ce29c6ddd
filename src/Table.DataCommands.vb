Option Compare Text

Partial Public Class Table

    ''' <summary>
    ''' 表格中当前单元格所在的列，没有当前单元格时为Nothing
    ''' </summary>
    Friend ReadOnly Property CurrentCol() As Col
        Get
            If CurrentColName Is Nothing Then Return Nothing
            Return Columns(CurrentColName)
        End Get
    End Property

    ''' <summary>
    ''' 当前行中当前列的值，没有当前单元格时为DBNull
    ''' </summary>
    Friend ReadOnly Property CurrentValue() As Object
        Get
            Dim drv As DataRowView = TryCast(_View.Current, DataRowView)
            If drv Is Nothing OrElse CurrentColName Is Nothing Then Return DBNull.Value
            Return drv(CurrentColName)
        End Get
    End Property

#Region "附件"
    ''' <summary>
    ''' 列 colName 的设置（DataCol），没有该列时为Nothing
    ''' </summary>
    Friend Function DataColOf(ByVal colName As String) As DataCol
        Dim dt As DataTable = GlobalProperties.DataTables(BaseTable.TableName)
        If dt Is Nothing OrElse Not BaseTable.Columns.Contains(colName) Then Return Nothing
        For Each dc As DataCol In dt.DataCols
            If dc.Wraps(BaseTable.Columns(colName)) Then Return dc
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' 文件列或图片列单元格中的附件，每行一个
    ''' </summary>
    Friend Shared Function AttachFiles(ByVal value As Object) As List(Of String)
        Dim files As New List(Of String)
        For Each line As String In Convert.ToString(value).Split(New String() {vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)
            If line.Trim() <> "" Then files.Add(line.Trim())
        Next
        Return files
    End Function

    ''' <summary>
    ''' 附件 name 的完整路径：复制到本地的附件在列的附件文件夹中，其余附件记的就是完整路径
    ''' </summary>
    Friend Function AttachFilePath(ByVal colName As String, ByVal name As String) As String
        If IO.Path.IsPathRooted(name) Then Return name
        Return IO.Path.Combine(DataColOf(colName).AttachFolder, name)
    End Function

    ''' <summary>
    ''' 把文件 source 加到行 row 的列 colName 的附件中：列设为自动复制附件时复制到附件文件夹并记下文件名，否则记下完整路径
    ''' </summary>
    Friend Sub AddAttachFile(ByVal row As DataRow, ByVal colName As String, ByVal source As String)
        Dim dc As DataCol = DataColOf(colName)
        Dim name As String = source
        If dc IsNot Nothing AndAlso dc.CopiesAttachFile AndAlso GlobalProperties.AttachPath IsNot Nothing Then
            IO.Directory.CreateDirectory(dc.AttachFolder)
            name = IO.Path.GetFileName(source)
            Dim target As String = IO.Path.Combine(dc.AttachFolder, name)
            If Not String.Equals(IO.Path.GetFullPath(source), IO.Path.GetFullPath(target), StringComparison.OrdinalIgnoreCase) Then IO.File.Copy(source, target, True)
        End If
        Dim files As List(Of String) = AttachFiles(row(colName))
        If Not files.Contains(name) Then files.Add(name)
        row(colName) = String.Join(vbCrLf, files)
    End Sub
#End Region

End Class
