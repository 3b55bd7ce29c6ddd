Option Compare Text

#Region "KeyEventArgs"
Partial Public Class KeyEventArgs
    Inherits Windows.Forms.KeyEventArgs

End Class

''' <summary>
''' 表示编辑时，发生的键盘事件的数据
''' </summary>
Partial Public Class KeyEditEventArgs
    Inherits Windows.Forms.KeyEventArgs

End Class

Partial Public Class ControlKeyEventArgs
    Inherits Windows.Forms.KeyEventArgs

End Class

#End Region

Partial Public Class ControlMouseEventArgs
    Inherits Windows.Forms.MouseEventArgs

End Class
