' Holds a table's column layout settings keyed by name, plus its owner table and bounds.
Option Compare Text
Friend Class TableLayout

#Region "内部定义变量"
    Private _ColumnsInfoHash As Dictionary(Of String, ColumnLayoutSetting)
    Private _OwnerTable As Table
    Private _Width As Integer
    Private _Height As Integer
    Private _Left As Integer
    Private _Top As Integer
#End Region
End Class
