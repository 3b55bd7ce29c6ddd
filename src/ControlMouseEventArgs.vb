''' <summary>
''' Mouse event data rebuilt from an existing MouseEventArgs by copying its button, click count,
''' position and wheel delta.
''' </summary>
Public Class ControlMouseEventArgs : Inherits System.Windows.Forms.MouseEventArgs

    Public Sub New(ByVal TheMouseEventArgs As System.Windows.Forms.MouseEventArgs)
        MyBase.New(TheMouseEventArgs.Button, TheMouseEventArgs.Clicks, TheMouseEventArgs.X, TheMouseEventArgs.Y, TheMouseEventArgs.Delta)
    End Sub

End Class
