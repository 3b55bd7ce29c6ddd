''' <summary>
''' 按键事件
''' </summary>
Public Class KeyEventArgs
    Inherits System.Windows.Forms.KeyEventArgs

    ''' <summary>
    ''' Its name shadows the Windows Forms class it inherits; keyData passes through unchanged.
    ''' </summary>
    Public Sub New(ByVal keyData As Keys)
        MyBase.New(keyData)
    End Sub

End Class
