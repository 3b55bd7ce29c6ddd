Option Compare Text
Namespace RibbonMenu
''' <summary>
''' Script-facing view of the main window's status bar, as GlobalProperties hands it out.
''' </summary>
Public Class StatusBar
End Class
End Namespace
