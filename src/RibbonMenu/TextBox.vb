Option Compare Text
Namespace RibbonMenu
''' <summary>
''' Script-facing ribbon text box. It wraps a ComponentOne RibbonTextBox; EditBox builds on it.
''' </summary>
Public Class TextBox

	''' <summary>
	''' The ComponentOne text box this object wraps.
	''' </summary>
	Friend RibbonTextBox As C1.Win.C1Ribbon.RibbonTextBox

	Friend Sub New(ByVal RibbonTextBox As C1.Win.C1Ribbon.RibbonTextBox)
		Me.RibbonTextBox = RibbonTextBox
	End Sub

End Class
End Namespace
