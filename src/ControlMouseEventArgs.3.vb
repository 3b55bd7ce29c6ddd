''' <summary>
''' 控件鼠标事件
''' </summary>
Public Class ControlMouseEventArgs
    Inherits System.Windows.Forms.MouseEventArgs

    ''' <summary>
    ''' All five values go unchanged to the base, which exposes them as read-only properties.
    ''' </summary>
    Public Sub New(ByVal button As MouseButtons, ByVal clicks As Integer, ByVal x As Integer, ByVal y As Integer, ByVal delta As Integer)
        MyBase.New(button, clicks, x, y, delta)
    End Sub

End Class
