Option Compare Text
Namespace RibbonMenu
''' <summary>
''' Script-facing ribbon group, as handed out by RibbonGroupCollection.
''' </summary>
Public Class Group

	''' <summary>
	''' The group box this object stands for; RibbonGroupCollection sets it.
	''' </summary>
	Friend RibbonGroup As System.Windows.Forms.GroupBox

End Class
End Namespace
