Option Compare Text
Imports System.Collections.Generic

''' <summary>
''' Records a panel that was added to a nav bar, so undoing the step takes the panel out again.
''' </summary>
Public Class AddNavPaneInfo
    Implements IUndoBase

#Region "内部变量定义"
    Private _NavBar As C1.Win.C1Command.C1NavBar
    Private _NavPanel As C1.Win.C1Command.C1NavBarPanel

    Friend Sub New(ByVal bar As C1.Win.C1Command.C1NavBar, ByVal panel As C1.Win.C1Command.C1NavBarPanel)
        _NavBar = bar
        _NavPanel = panel
    End Sub

    ''' <summary>
    ''' Builds the opposite delete step from the panel's current position and the form's delete info
    ''' for it. It must be called while the panel is still in Panels, or IndexOf gives -1.
    ''' </summary>
    Friend Function Reverse(ByVal form As frmChild) As DeleteNavPaneInfo
        Return New DeleteNavPaneInfo(_NavBar, _NavPanel, _NavBar.Panels.IndexOf(_NavPanel), form.NewDeleteInfo(_NavPanel))
    End Function
#End Region

#Region "IUndo 接口"
    Private Sub UnDo() Implements IUndoBase.UnDo
        ' Taken before Remove, since IndexOf returns -1 once the panel is gone.
        Me._NavPanel.Tag = Me._NavBar.Panels.IndexOf(Me._NavPanel)
        Debug.Assert(CInt(Me._NavPanel.Tag) >= 0 AndAlso CInt(Me._NavPanel.Tag) < Me._NavBar.Panels.Count)
        Me._NavBar.Panels.Remove(Me._NavPanel)
        ' Clearing Parent detaches the panel from the bar's control tree as well as from the
        ' Panels list.
        Me._NavPanel.Parent = Nothing
    End Sub

#End Region


End Class
