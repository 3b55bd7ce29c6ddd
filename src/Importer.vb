Option Compare Text

' Named only as the type of frmQuickImport.Importer; no existing line uses a member of it yet.

''' <summary>
''' 数据表的快速导入器
''' </summary>
Public Class Importer
End Class
