Option Compare Text

''' <summary>
''' 树编辑窗口的基类
''' </summary>
Public Class frmTreeEditor
    Inherits System.Windows.Forms.Form
End Class
