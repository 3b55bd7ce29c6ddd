Option Compare Text

''' <summary>
''' 属性表中选择保存文件名的编辑器；筛选字符串来自属性上的 FileFilter 特性。
''' </summary>
Public Class SaveFileSelector
    Inherits OpenFileSelector

    ''' <summary>
    ''' This is the only change from OpenFileSelector: the dialog built here asks for a file to
    ''' save.
    ''' </summary>
    Protected Overrides Function CreateDialog() As FileDialog
        Return New SaveFileDialog
    End Function
End Class
