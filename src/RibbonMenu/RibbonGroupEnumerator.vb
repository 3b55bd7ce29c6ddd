Option Compare Text
Namespace RibbonMenu
Partial Public Class RibbonGroupEnumerator
	Implements IEnumerator


	Private Groups As RibbonGroupCollection
	Private Position As Int32

	Public Sub Reset() Implements IEnumerator.Reset
		' -1 means the enumerator sits before the first group, so MoveNext must run once before
		' Current is read.
		Position = -1
	End Sub

End Class
End Namespace
