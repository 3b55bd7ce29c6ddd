Option Compare Text
Namespace RibbonMenu
Partial Public Class RibbonItemEnumerator
	Implements IEnumerator


	Private Items As RibbonItemCollection
	Private Position As Int32

	Public Sub Reset() Implements IEnumerator.Reset
		' -1 means the enumerator sits before the first item, so MoveNext must run once before
		' Current is read.
		Position = -1
	End Sub

End Class
End Namespace
