Option Compare Text
Namespace RibbonMenu
''' <summary>
''' Script-facing context menu, as handed out by ContextMenuCollection and ContextMenuEventArgs.
''' </summary>
Public Class ContextMenu
End Class
End Namespace
