' Subclass with the same name as the Windows Forms KeyEventArgs, built from another event's
' KeyData.
#Region "KeyEventArgs"

Public Class KeyEventArgs
  Inherits System.Windows.Forms.KeyEventArgs

#Region "构造函数"
  Public Sub New(ByVal e As System.Windows.Forms.KeyEventArgs)
    MyBase.New(e.KeyData)
  End Sub
#End Region

End Class
#End Region
