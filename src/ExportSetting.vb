' Holds export options: row selection, key and locked column inclusion, overwrite or update mode,
' column lists, a new name and auto-increment.
Option Compare Text
Imports System.Collections.Generic


Public Class ExportSetting

#Region "内部定义变量"
    Friend OnlySelectedRows As Boolean
    Friend IncludeKeyColumn As Boolean
    Friend IncludeLockeColumn As Boolean
    Friend OverWriteTable As Boolean
    Friend UpdateExistRow As Boolean
    Friend Cols As List(Of String)
    Friend NewName As String
    Friend KeyCols As List(Of String)
    Friend AutoIncrement As Boolean
#End Region


End Class
