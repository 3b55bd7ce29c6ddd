' Derives from the C1Command context menu and adds a WithEvents VisualStyleClass field.
Option Compare Text

Public Class C1ContextMenu
    Inherits C1.Win.C1Command.C1ContextMenu

    Private WithEvents US As VisualStyleClass

End Class
