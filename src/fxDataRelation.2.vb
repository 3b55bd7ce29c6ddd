' Extends DataRelation to link a parent fxDataColumn to a child fxDataColumn, and adds write-only
' cascade and relation-path settings plus a read-only DataRow.
Imports System.Data

Friend Class fxDataRelation : Inherits DataRelation

    Private myDataRow As DataRow
    Private myCascadeDelete As Boolean
    Private myCascadeUpdate As Boolean
    Private myRelationPath As RelationPathEnum

    Public Sub New(ByVal relationName As String, _
        ByVal parentColumn As fxDataColumn, ByVal childColumn As fxDataColumn)
        ' Passing False for createConstraints means no unique or foreign-key constraints are
        ' created when the relation is added to a DataSet.
        MyBase.New(relationName, parentColumn, childColumn, False)
    End Sub

    Friend ReadOnly Property DataRow() As DataRow
        Get
            Return Me.myDataRow
        End Get
    End Property

    ''' <summary>
    ''' These setters only store values in private fields and leave the base relation's constraint
    ''' rules unchanged.
    ''' </summary>
    Public WriteOnly Property CascadeDelete() As Boolean
        Set(ByVal Value As Boolean)
            Me.myCascadeDelete = Value
        End Set
    End Property

    Public WriteOnly Property CascadeUpdate() As Boolean
        Set(ByVal Value As Boolean)
            Me.myCascadeUpdate = Value
        End Set
    End Property


    Public WriteOnly Property RelationPath() As RelationPathEnum
        Set(ByVal Value As RelationPathEnum)
            Me.myRelationPath = Value
        End Set
    End Property
End Class
