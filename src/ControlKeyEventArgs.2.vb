''' <summary>
''' 控件事件参数，提供控件“KeyDown、KeyPress、KeyUp”三个事件的参数
''' </summary>
''' <remarks>ControlKeyEventArgs类从 <see cref="System.Windows.Forms.KeyEventArgs">.NET KeyEventArgs</see>继承而来，所以所有的属性也都被继承并可用。</remarks>
Partial Public Class ControlKeyEventArgs
    Inherits System.Windows.Forms.KeyEventArgs


End Class
