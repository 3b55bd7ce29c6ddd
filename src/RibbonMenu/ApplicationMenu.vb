Option Compare Text
Namespace RibbonMenu
''' <summary>
''' Script-facing view of the ribbon's application menu, as GlobalProperties hands it out.
''' </summary>
Public Class ApplicationMenu
End Class
End Namespace
