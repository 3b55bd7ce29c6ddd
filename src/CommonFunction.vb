Option Compare Text
Imports System.Collections.Generic
Imports System.Drawing.Printing

Public Module CommonFunction


    ''' <summary>
    ''' ReadOnly: assignable only in its declaration or the module's constructor.
    ''' </summary>
    Public ReadOnly SystemTableNames As List(Of String)


    Public ReadOnly SystemColumnNames As List(Of String)

    ''' <summary>
    ''' 本机已安装的打印机名称
    ''' </summary>
    Public Function GetInstalledPrinters() As List(Of String)
        Dim printers As New List(Of String)
        For Each name As String In PrinterSettings.InstalledPrinters
            printers.Add(name)
        Next
        Return printers
    End Function

End Module
