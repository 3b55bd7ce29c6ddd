Option Compare Text
Namespace RibbonMenu
''' <summary>
''' Script-facing context menu, as handed out by ContextMenuCollection and ContextMenuEventArgs.
''' </summary>
Public Class ContextMenu

	''' <summary>
	''' The menu this object stands for; ContextMenuCollection sets it.
	''' </summary>
	Friend Menu As C1ContextMenu

End Class
End Namespace
