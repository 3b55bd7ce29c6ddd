''' <summary>
''' 事件参数，提供事件参数
''' </summary>
''' <remarks>KeyEventArgs类从 <see cref="System.Windows.Forms.KeyEventArgs">.NET System.Windows.Forms.KeyEventArgs</see>继承而来，所以所有的属性都被继承并可用。</remarks>
''' <seealso cref="System.Windows.Forms.KeyEventArgs">.NET System.Windows.Forms.KeyEventArgs</seealso>
Partial Public Class KeyEventArgs
    Inherits System.Windows.Forms.KeyEventArgs
End Class

''' <summary>
''' 事件参数，提供与编辑有关的事件参数
''' </summary>
''' <remarks> 与 <see cref="System.Windows.Forms.KeyEventArgs">KeyEventArgs</see>功能相同。</remarks>
''' <seealso cref="System.Windows.Forms.KeyEventArgs">.NET System.Windows.Forms.KeyEventArgs</seealso>
Partial Public Class KeyEditEventArgs
    Inherits System.Windows.Forms.KeyEventArgs


End Class
