Option Compare Text
Public Class AddTabPageInfo
    Implements IUndoBase

#Region "内部变量定义"

    Private _C1DockingTab As C1.Win.C1Command.C1DockingTab
    Private _TabPage As C1.Win.C1Command.C1DockingTabPage

#End Region

#Region "IUndo 接口"

    Private Sub UnDo() Implements IUndoBase.UnDo
        ' Taken before Remove, since IndexOf returns -1 once the page is gone.
        Me._TabPage.Tag = Me._C1DockingTab.TabPages.IndexOf(Me._TabPage)
        Debug.Assert(CInt(Me._TabPage.Tag) >= 0 AndAlso CInt(Me._TabPage.Tag) < Me._C1DockingTab.TabPages.Count)
        Me._C1DockingTab.TabPages.Remove(Me._TabPage)
        Me._TabPage.Parent = Nothing
    End Sub
#End Region


End Class
