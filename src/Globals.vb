Option Compare Text
Imports System.IO

''' <summary>
''' 程序图片
''' </summary>
Friend Module Globals

    ''' <summary>
    ''' 读取项目图片目录（ImagePath）中的图片；文件不存在时返回Nothing。读入内存后即释放文件。
    ''' </summary>
    Friend Function Images(ByVal name As String) As Image
        Dim file As String = Path.Combine(FriendProperties.ImagePath & "", name)
        If Not System.IO.File.Exists(file) Then Return Nothing
        Using img As Image = Image.FromFile(file)
            Return New Bitmap(img)
        End Using
    End Function

End Module
