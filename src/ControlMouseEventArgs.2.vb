''' <summary>
''' 控件事件参数，提供控件“MouseClick、MouseDown、MouseMove、MouseUp”四个事件的参数
''' </summary>
''' <remarks>MouseEventArgs类从 <see cref="System.Windows.Forms.MouseEventArgs">.NET System.Windows.Forms.MouseEventArgs</see>继承而来，所以所有的属性也都被继承并可用。</remarks>
Partial Public Class ControlMouseEventArgs
    Inherits System.Windows.Forms.MouseEventArgs

End Class
