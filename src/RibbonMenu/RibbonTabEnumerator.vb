Option Compare Text
Namespace RibbonMenu
Partial Public Class RibbonTabEnumerator
	Implements IEnumerator


	Private Tabs As RibbonTabCollection
	Private Position As Int32

	Public Sub Reset() Implements IEnumerator.Reset
		' -1 means the enumerator sits before the first tab, so MoveNext must run once before
		' Current is read.
		Position = -1
	End Sub

End Class
End Namespace
