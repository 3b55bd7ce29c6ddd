''' <summary>
''' 控件按键事件
''' </summary>
Public Class ControlKeyEventArgs
    Inherits System.Windows.Forms.KeyEventArgs

    ''' <summary>
    ''' Passes keyData straight to the base, which splits out modifiers and key code.
    ''' </summary>
    Public Sub New(ByVal keyData As Keys)
        MyBase.New(keyData)
    End Sub

End Class
