' Key event arguments rebuilt from another key event's KeyData only.
#Region "KeyEditEventArgs"

Public Class KeyEditEventArgs
  Inherits System.Windows.Forms.KeyEventArgs

#Region "构造函数"
  Public Sub New(ByVal e As System.Windows.Forms.KeyEventArgs)
    MyBase.New(e.KeyData)
  End Sub
#End Region

End Class

#End Region
