Option Compare Text
Imports System.IO

''' <summary>
''' 项目目录与附件目录，随项目文件（GlobalProperties.ProjectFile）每次重新计算
''' </summary>
Partial Public Module CommonFunction

    ''' <summary>
    ''' 项目文件所在的目录；尚未打开项目时为空字符串
    ''' </summary>
    Public Function GetProjectPath() As String
        If GlobalProperties.ProjectFile = "" Then Return ""
        Return Path.GetDirectoryName(GlobalProperties.ProjectFile)
    End Function

    ''' <summary>
    ''' 附件目录：项目目录下的Attachments子目录；尚未打开项目时为空字符串
    ''' </summary>
    Public Function GetAttachPath() As String
        Dim projectPath As String = GetProjectPath()
        If projectPath = "" Then Return ""
        Return Path.Combine(projectPath, "Attachments")
    End Function

End Module
