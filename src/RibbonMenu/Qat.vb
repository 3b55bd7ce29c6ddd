Option Compare Text
Namespace RibbonMenu
''' <summary>
''' Script-facing view of the ribbon's quick access toolbar, as GlobalProperties hands it out.
''' </summary>
Public Class Qat
End Class
End Namespace
