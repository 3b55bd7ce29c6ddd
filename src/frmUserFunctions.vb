Imports System.Windows.Forms

Partial Public Class frmUserFunctions
    Dim dv As DataView

End Class
