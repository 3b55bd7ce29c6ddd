Option Compare Text
Imports System.Collections.Generic
Imports System.Windows.Forms

''' <summary>
''' TreeView subclass keeping its table, selected keys and search strings.
''' </summary>
Public Class FilterTree
    Inherits TreeView

#Region "内部变量定义"
    Private _TableInfo As Table
    Private _SelectedKeys() As String
    Private _SearchString As List(Of String)
    Private _IsFilterTreeExist As Boolean
#End Region

End Class
