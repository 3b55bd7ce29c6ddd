''' <summary>
''' 发布设置
''' </summary>
Friend Class PublishProperty
    ''' <summary>
    ''' 发布的程序文件（含路径），其所在文件夹即发布位置
    ''' </summary>
    Public Property FileName As String
    Public Property Icon As String
    Public Property SplashFile As String
    ''' <summary>
    ''' 随程序发布的文件和文件夹，每行一个
    ''' </summary>
    Public Property Files As String
    ''' <summary>
    ''' The Assembly strings are free text and stay Nothing until they are set.
    ''' </summary>
    Public Property AssemblyTitle As String
    Public Property AssemblyDescription As String
    Public Property AssemblyCompany As String
    Public Property AssemblyProduct As String
    Public Property AssemblyCopyright As String
    Public Property AssemblyTrademark As String
    Public Property AssemblyVersion As String = "1.0.0.0"
    Public Property AssemblyFileVersion As String = "1.0.0.0"
    ''' <summary>
    ''' SystemMenu is True unless it is turned off.
    ''' </summary>
    Public Property SystemMenu As Boolean = True
End Class
