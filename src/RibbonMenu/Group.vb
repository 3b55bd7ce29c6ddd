Option Compare Text
Namespace RibbonMenu
''' <summary>
''' Script-facing ribbon group, as handed out by RibbonGroupCollection.
''' </summary>
Public Class Group
End Class
End Namespace
