Option Compare Text
Namespace RibbonMenu
''' <summary>
''' Script-facing view of the ribbon's configuration toolbar, as GlobalProperties hands it out.
''' </summary>
Public Class ConfigBar
End Class
End Namespace
