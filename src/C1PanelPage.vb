' Subclasses C1DockingTabPage as a separate page type with no members of its own, so it behaves
' exactly like its base class.
Option Compare Text

Public Class C1PanelPage
    Inherits C1.Win.C1Command.C1DockingTabPage

End Class
