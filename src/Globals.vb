Option Compare Text
Imports System.IO

''' <summary>
''' 项目图片
''' </summary>
Friend Module Globals

    ''' <summary>
    ''' 返回项目图片目录（ImagePath）中名为 name 的图片；目录未设置或文件不存在时返回 Nothing。
    ''' 图片从内存读出，文件不被锁定。
    ''' </summary>
    Friend Function Images(ByVal name As String) As Image
        If String.IsNullOrEmpty(FriendProperties.ImagePath) Then Return Nothing
        ' The name is joined to ImagePath, so ImagePath D:\img with logo.png looks for
        ' D:\img\logo.png.
        Dim file As String = Path.Combine(FriendProperties.ImagePath, name)
        If Not System.IO.File.Exists(file) Then Return Nothing
        ' The MemoryStream is not disposed here, because a GDI+ image may keep reading from its
        ' source stream for its whole lifetime.
        Return Image.FromStream(New MemoryStream(System.IO.File.ReadAllBytes(file)))
    End Function

End Module
