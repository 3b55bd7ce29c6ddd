Option Compare Text
Imports C1.Win.C1Command
Partial Public Class ChildTableNavPage
    Inherits C1.Win.C1Command.C1NavBarPanel
    Friend WithEvents Table As Table

    ''' <summary>
    ''' A private wrapper, so refreshes inside this class all go through UpdateContent.
    ''' </summary>
    Private Sub RefreshContent()
        UpdateContent()
    End Sub
End Class
