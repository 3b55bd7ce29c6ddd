' Holds a join between two tables: their names, matching column arrays and a join mode.
Option Compare Text
Public Class SQLRelationTable

#Region "内部使用变量"
    Friend Table, RelationTable As String
    Friend Column(), RelationColumn() As String
    Friend JoinMode As JoinModeEnum
#End Region


End Class
