Option Compare Text
Namespace RibbonMenu
''' <summary>
''' Public base of the script-facing ribbon items such as Separator.
''' </summary>
Public Class RibbonItem
End Class
End Namespace
