''' <summary>
''' 编辑按键事件
''' </summary>
Public Class KeyEditEventArgs
    Inherits System.Windows.Forms.KeyEventArgs

    ''' <summary>
    ''' Passes keyData unchanged to the base, which derives KeyCode and Modifiers from it.
    ''' </summary>
    Public Sub New(ByVal keyData As Keys)
        MyBase.New(keyData)
    End Sub

End Class
