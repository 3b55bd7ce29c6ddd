Option Compare Text
Namespace RibbonMenu
Partial Public Class ContextCommandEnumerator
	Implements IEnumerator

	Private Commands As ContextCommandCollection
	Private Position As Int32

	#Region " Public Properties "

	Public Sub Reset() Implements IEnumerator.Reset
		' -1 means the enumerator sits before the first command, so MoveNext must run once before
		' Current is read.
		Position = -1
	End Sub

	#End Region

End Class
End Namespace
