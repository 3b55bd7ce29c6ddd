' Declares a C1DockingTab subclass that adds no members of its own.
Option Compare Text
Public Class CustomTabControl
    Inherits C1.Win.C1Command.C1DockingTab
End Class
