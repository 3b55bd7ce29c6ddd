' Wraps Windows Forms key and mouse event data in this library's own argument types. Each one is
' built by passing the original values to the base constructor.
#Region "窗体事件"
#Region "ControlKeyEventArgs"

Public Class ControlKeyEventArgs
  Inherits System.Windows.Forms.KeyEventArgs

#Region "构造函数"
  Public Sub New(ByVal e As System.Windows.Forms.KeyEventArgs)
    ' Only KeyData is carried over. Handled and SuppressKeyPress start False on the new object,
    ' whatever the source event held.
    MyBase.New(e.KeyData)
  End Sub
#End Region

End Class

#End Region

#Region "ControlMouseEventArgs"

Public Class ControlMouseEventArgs
  Inherits System.Windows.Forms.MouseEventArgs

#Region "构造函数"
  Public Sub New(ByVal button As System.Windows.Forms.MouseButtons, ByVal clicks As Integer, _
   ByVal x As Integer, ByVal y As Integer, ByVal delta As Integer)

    MyBase.New(button, clicks, x, y, delta)
  End Sub
#End Region
End Class

#End Region

#End Region

#Region "选项卡事件参数"

Partial Public Class TabPageChangingEventArgs
  Inherits ControlEventArgs

End Class

#End Region
