' DataRelation subclass whose write-only RelationPath stores the assigned value in O1Ol0l01l10OOO.
#Region "fxDataRelation"

Partial Friend Class fxDataRelation
  Inherits System.Data.DataRelation

  Public WriteOnly Property RelationPath() As RelationPathEnum
    Set(ByVal value As RelationPathEnum)
      O1Ol0l01l10OOO = value
    End Set
  End Property

End Class

#End Region
