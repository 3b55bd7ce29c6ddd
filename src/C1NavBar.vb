' Subclasses C1.Win.C1Command.C1NavBar and holds a VisualStyleClass reference declared WithEvents,
' so this class can handle that object's events.
Option Compare Text

Public Class C1NavBar
    Inherits C1.Win.C1Command.C1NavBar

    Private WithEvents US As VisualStyleClass
End Class
