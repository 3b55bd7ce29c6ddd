' Declares a write-only relation path on a partial DataRelation subclass, plus key, mouse and
' tab-page event argument classes and column and table enumerators; Option Compare Text makes
' string comparisons here case-insensitive.
Option Compare Text

Partial Friend Class fxDataRelation
	Inherits DataRelation

	''' <summary>
	''' Setting the property stores the value in _RelationPath; callers cannot read the path back
	''' through this property.
	''' </summary>
	Public WriteOnly Property RelationPath() As RelationPathEnum
		Set(ByVal value As RelationPathEnum)
			_RelationPath = value
		End Set
	End Property

End Class

   Public Class KeyEventArgs
       Inherits System.Windows.Forms.KeyEventArgs
   End Class

   Public Class KeyEditEventArgs
       Inherits System.Windows.Forms.KeyEventArgs

   End Class

Friend Class ADOXColumnEnumerator
	Implements IEnumerator(Of ADOXColumn)

End Class

Friend Class ADOXTableEnumerator
	Implements IEnumerator(Of ADOXDataTable)

End Class

Public Class ControlKeyEventArgs
	Inherits System.Windows.Forms.KeyEventArgs

End Class

Public Class ControlMouseEventArgs
	Inherits MouseEventArgs

End Class

Public Class TabPageChangingEventArgs
	Inherits ControlEventArgs

End Class
