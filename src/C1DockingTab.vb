' Derives from the C1Command docking tab and adds a WithEvents VisualStyleClass field.
Option Compare Text

Imports C1.Win.C1Command
Public Class C1DockingTab
    Inherits C1.Win.C1Command.C1DockingTab

    Private WithEvents US As VisualStyleClass


End Class
