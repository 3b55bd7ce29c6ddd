' Enumerates a RibbonItemCollection by position, starting at -1 so the first MoveNext lands on
' index 0.
Option Compare Text
Namespace RibbonMenu
Partial Public Class RibbonItemEnumerator
	Implements IEnumerator


	Private Items As RibbonItemCollection
	Private Position As Int32

	Friend Sub New(ByVal coll As RibbonItemCollection)
		Items = coll
		Reset()
	End Sub

	Public Function MoveNext() As Boolean Implements IEnumerator.MoveNext
		Position += 1
		Return Position < Items.Count
	End Function

	Public ReadOnly Property Current() As Object Implements IEnumerator.Current
		Get
			' Separators and text boxes come back as Separator and EditBox wrappers; other items
			' come back as the raw ToolStripItem.
			Return Items(Position)
		End Get
	End Property

	Public Sub Reset() Implements IEnumerator.Reset
		Position = -1
	End Sub

End Class
End Namespace
