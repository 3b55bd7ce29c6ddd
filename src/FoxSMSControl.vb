''' <summary>
''' 短信控件
''' </summary>
Public Class FoxSMSControl
End Class
