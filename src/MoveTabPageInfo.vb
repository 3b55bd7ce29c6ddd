Option Compare Text
''' <summary>
''' Records a tab page's position before a move, so undo returns it there.
''' </summary>
Public Class MoveTabPageInfo
    Implements IUndoBase

#Region "内部变量定义"
    Private _C1DockingTab As C1.Win.C1Command.C1DockingTab
    Private _TabPage As C1.Win.C1Command.C1DockingTabPage
    ''' <summary>
    ''' This is the position to restore, passed to Insert after the page has been removed.
    ''' </summary>
    Private _OldIndex As Integer

    Friend Sub New(ByVal tab As C1.Win.C1Command.C1DockingTab, ByVal page As C1.Win.C1Command.C1DockingTabPage, ByVal oldIndex As Integer)
        _C1DockingTab = tab
        _TabPage = page
        _OldIndex = oldIndex
    End Sub

    Friend Function Reverse() As MoveTabPageInfo
        ' Captures the page's current index, so undoing the reverse step returns it here.
        Return New MoveTabPageInfo(_C1DockingTab, _TabPage, _C1DockingTab.TabPages.IndexOf(_TabPage))
    End Function
#End Region

#Region "IUndo 接口"
    Private Sub UnDo() Implements IUndoBase.UnDo
        ' Clears any index that an add step's UnDo stored in Tag.
        Me._TabPage.Tag = Nothing
        ' _OldIndex counts positions with the page removed: a page moved from 0 to 2 reinserts at
        ' 0.
        Me._C1DockingTab.TabPages.Remove(Me._TabPage)
        Me._C1DockingTab.TabPages.Insert(Me._OldIndex, Me._TabPage)
    End Sub

#End Region

End Class
