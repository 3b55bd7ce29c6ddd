' Extends DataRelation to link a single parent column to a single child column, and also stores a
' path type that callers can set but not read through this property.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports Evvivia.Interface
Partial Friend Class fxDataRelation
    Inherits DataRelation

    Public Sub New(ByVal relationName As String, ByVal parentColumn As DataColumn, ByVal childColumn As DataColumn)
        MyBase.New(relationName, parentColumn, childColumn)
    End Sub

    ''' <summary>
    ''' 路径类型
    ''' </summary>
    Public WriteOnly Property RelationPath() As RelationPathEnum
        Set(ByVal value As RelationPathEnum)
            Me.mRelationPath = value
        End Set
    End Property

End Class
