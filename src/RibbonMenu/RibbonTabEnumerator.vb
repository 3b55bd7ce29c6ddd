' Enumerates a RibbonTabCollection by position; Reset puts it before the first tab, and MoveNext
' stops once the position reaches Count.
Option Compare Text
Namespace RibbonMenu
Partial Public Class RibbonTabEnumerator
	Implements IEnumerator


	Private Tabs As RibbonTabCollection
	Private Position As Int32

	Friend Sub New(ByVal coll As RibbonTabCollection)
		Tabs = coll
		Reset()
	End Sub

	Public Function MoveNext() As Boolean Implements IEnumerator.MoveNext
		Position += 1
		Return Position < Tabs.Count
	End Function

	Public ReadOnly Property Current() As Object Implements IEnumerator.Current
		Get
			Return Tabs(Position)
		End Get
	End Property

	Public Sub Reset() Implements IEnumerator.Reset
		Position = -1
	End Sub

End Class
End Namespace
