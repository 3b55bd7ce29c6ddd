' Passes a C1 RibbonTextBox to its TextBox base unchanged and adds no members of its own.
Option Compare Text
Namespace RibbonMenu
Public Class EditBox
	Inherits TextBox

	Friend Sub New(ByVal RibbonTextBox As C1.Win.C1Ribbon.RibbonTextBox)
		MyBase.New(RibbonTextBox)
	End Sub

End Class
End Namespace
