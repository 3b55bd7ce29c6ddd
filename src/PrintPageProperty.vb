Option Compare Text

''' <summary>
''' 与窗口关联的打印页设置
''' </summary>
Public Class PrintPageProperty
    Inherits System.Drawing.Printing.PageSettings
End Class
