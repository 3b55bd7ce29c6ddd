Option Compare Text
Imports System.ComponentModel
Imports System.Windows.Forms

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TreeNodeOprator
    Inherits UserControl

#Region "设计器变量定义"
    Private components As IContainer = Nothing

#End Region

End Class
