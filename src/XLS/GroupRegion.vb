' Nested in Book, two plain data holders for report grouping: GroupRegion for one group, and
' GroupRegionCollection, a List of them with three further lists and a page flag.
Option Compare Text

Namespace XLS
Partial Public Class Book
    Friend Class GroupRegion

#Region "成员变量"

        Friend TableNmae As String
        Friend ColumnName As String
        Friend _startRow As Integer
        Friend _endRow As Integer
        ''' <summary>
        ''' Reference fields start as Nothing, so these lists and those in GroupRegionCollection
        ''' must be assigned before use.
        ''' </summary>
        Friend DataRows As List(Of System.Data.DataRow)
        Friend BreakPage As Boolean
        Friend RepeatGroupHeaderPage As Boolean

#End Region

    End Class

    Friend Class GroupRegionCollection
        Inherits List(Of Book.GroupRegion)

#Region "成员变量"

        Friend NewHeaderGroups As List(Of GroupRegion)  '新组标题分组
        Friend NewFooterGroups As List(Of GroupRegion)  '新组标尾分组
        Friend RepeatHeaderGroups As List(Of GroupRegion)  '重复标题分组
        Friend BreakPage As Boolean

#End Region

    End Class

End Class
End Namespace
