' Shared helpers. Two path functions derive the project folder and its Attachments subfolder from
' GlobalProperties.ProjectFile, and both return Nothing when no project file is set. Two more
' return the machine name and a fresh list of installed printers.
Option Compare Text
Imports System.Collections.Generic
Imports System.Drawing.Printing
Imports System.IO

Public Module CommonFunction


    Public ReadOnly SystemTableNames As List(Of String)


    Public ReadOnly SystemColumnNames As List(Of String)

    ''' <summary>
    ''' 项目文件所在的文件夹；没有打开项目时为 Nothing。
    ''' </summary>
    Public Function GetProjectPath() As String
        If String.IsNullOrEmpty(GlobalProperties.ProjectFile) Then Return Nothing
        ' GetDirectoryName drops the file name, so a project file at D:\Work\a.prj yields D:\Work;
        ' GetAttachPath builds on this result.
        Return Path.GetDirectoryName(GlobalProperties.ProjectFile)
    End Function

    ''' <summary>
    ''' 附件文件夹，即项目文件夹中的 Attachments 文件夹；没有打开项目时为 Nothing。
    ''' </summary>
    Public Function GetAttachPath() As String
        Dim projectPath As String = GetProjectPath()
        If projectPath Is Nothing Then Return Nothing
        Return Path.Combine(projectPath, "Attachments")
    End Function

    ''' <summary>
    ''' 本机的计算机名。
    ''' </summary>
    Public Function GetComputerId() As String
        Return Environment.MachineName
    End Function

    ''' <summary>
    ''' 本机安装的打印机名称，每次调用重新读取。
    ''' </summary>
    Public Function GetInstalledPrinters() As List(Of String)
        Dim printers As New List(Of String)
        ' InstalledPrinters is a non-generic string collection, so each name is added to a new
        ' List on every call, and callers may change the list freely.
        For Each name As String In PrinterSettings.InstalledPrinters
            printers.Add(name)
        Next
        Return printers
    End Function

End Module
