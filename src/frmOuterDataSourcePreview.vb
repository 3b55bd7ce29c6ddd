Option Compare Text

Imports System
Imports System.IO
Imports System.Data.OleDb
Imports System.Windows.Forms

''' <summary>
''' Named frmOuterDataSourcePreview to match its designer partial, not the file name.
''' </summary>
Friend Class frmOuterDataSourcePreview

    Dim ole As OleDbConnection
    Dim Path As String '文件路径
    Dim SelectedTable As Integer
    Friend MustReload As Boolean '表明是否需要重新绑定数据源

End Class
