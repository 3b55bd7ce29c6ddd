Option Compare Text

''' <summary>
''' 计划（定时器）组，按名称存取
''' </summary>
Public Class TimerCollection
    Inherits Dictionary(Of String, System.Windows.Forms.Timer)
End Class
