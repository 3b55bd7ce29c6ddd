' Extends DataRelation with a write-only property that records a relation path kind in a private
' field.
Option Compare Text

Imports System.Security
Imports System.Windows.Forms


Partial Friend Class fxDataRelation
    Inherits DataRelation

    ''' <summary>
    ''' Holds the last value assigned through RelationPath.
    ''' </summary>
    Private m_RelationPath As RelationPathEnum

    ''' <summary>
    ''' 设置关系路径类型
    ''' </summary>
    Public WriteOnly Property RelationPath() As RelationPathEnum
        Set(ByVal value As RelationPathEnum)
            m_RelationPath = value
        End Set
    End Property

End Class
