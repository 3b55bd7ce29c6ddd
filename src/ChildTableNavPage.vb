' Subclasses a navigation-bar panel that is tied to a Table. RefreshContent calls UpdateContent,
' which takes the caption from Table._displayName only when Table is set and repaints the panel
' either way.
Option Compare Text
Imports C1.Win.C1Command
Partial Public Class ChildTableNavPage
    Inherits C1.Win.C1Command.C1NavBarPanel
    Friend WithEvents Table As Table

    Private Sub RefreshContent()
        UpdateContent()
    End Sub

    ''' <summary>
    ''' 以子表的标题作为本页的标题，并重绘本页
    ''' </summary>
    Private Sub UpdateContent()
        If Table IsNot Nothing Then Text = Table._displayName
        Invalidate(True)
    End Sub
End Class
