Option Compare Text
''' <summary>
''' Records a nav bar panel's position before a move, so undo puts it back there.
''' </summary>
Public Class MoveNavPaneInfo
    Implements IUndoBase

#Region "内部定义变量"
    Private _NavBar As C1.Win.C1Command.C1NavBar
    Private _NavPane As C1.Win.C1Command.C1NavBarPanel
    Private _OldIndex As Integer

    Friend Sub New(ByVal bar As C1.Win.C1Command.C1NavBar, ByVal panel As C1.Win.C1Command.C1NavBarPanel, ByVal oldIndex As Integer)
        _NavBar = bar
        _NavPane = panel
        _OldIndex = oldIndex
    End Sub

    ''' <summary>
    ''' Captures where the panel is now, so the reverse step moves it back to its present spot.
    ''' </summary>
    Friend Function Reverse() As MoveNavPaneInfo
        Return New MoveNavPaneInfo(_NavBar, _NavPane, _NavBar.Panels.IndexOf(_NavPane))
    End Function
#End Region

#Region " Iundo 接口 "
    Public Sub UnDo() Implements IUndoBase.UnDo
        ' Clears any index that an add step's UnDo stored in Tag.
        Me._NavPane.Tag = Nothing
        ' Removed first, so Insert at _OldIndex counts positions without this panel.
        Me._NavBar.Panels.Remove(Me._NavPane)
        Me._NavBar.Panels.Insert(Me._OldIndex, Me._NavPane)
    End Sub
#End Region

End Class
