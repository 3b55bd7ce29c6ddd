' Walks a ContextMenuCollection by index from -1; MoveNext stops once the position reaches Count.
Option Compare Text
Namespace RibbonMenu
Partial Public Class ContextMenuEnumerator
	Implements IEnumerator


	Private _ContextMenus As ContextMenuCollection
	Private _Position As Int32

	#Region " Public Properties "

	Friend Sub New(ByVal coll As ContextMenuCollection)
		_ContextMenus = coll
		Reset()
	End Sub

	Public Function MoveNext() As Boolean Implements IEnumerator.MoveNext
		_Position += 1
		Return _Position < _ContextMenus.Count
	End Function

	Public ReadOnly Property Current() As Object Implements IEnumerator.Current
		Get
			' Goes through the collection's integer indexer, which takes the dictionary value at
			' that position and wraps it in a new ContextMenu.
			Return _ContextMenus(_Position)
		End Get
	End Property

	Public Sub Reset() Implements IEnumerator.Reset
		_Position = -1
	End Sub

	#End Region

End Class
End Namespace
