' Walks a ContextCommandCollection by index, starting before the first item; each Current read
' asks the collection again and so returns a freshly built wrapper.
Option Compare Text
Namespace RibbonMenu
Partial Public Class ContextCommandEnumerator
	Implements IEnumerator

	Private Commands As ContextCommandCollection
	Private Position As Int32

	#Region " Public Properties "

	Friend Sub New(ByVal coll As ContextCommandCollection)
		Commands = coll
		Reset()
	End Sub

	Public Function MoveNext() As Boolean Implements IEnumerator.MoveNext
		' From -1 the first call moves to 0; with Count 3 it returns True for 0, 1 and 2, then
		' False at 3.
		Position += 1
		Return Position < Commands.Count
	End Function

	Public ReadOnly Property Current() As Object Implements IEnumerator.Current
		Get
			Return Commands(Position)
		End Get
	End Property

	Public Sub Reset() Implements IEnumerator.Reset
		Position = -1
	End Sub

	#End Region

End Class
End Namespace
