Option Compare Text
''' <summary>
''' Records a tab page that was added to a docking tab, so undoing the step removes the page again.
''' </summary>
Public Class AddTabPageInfo
    Implements IUndoBase

#Region "内部变量定义"

    Private _C1DockingTab As C1.Win.C1Command.C1DockingTab
    Private _TabPage As C1.Win.C1Command.C1DockingTabPage

    Friend Sub New(ByVal tab As C1.Win.C1Command.C1DockingTab, ByVal page As C1.Win.C1Command.C1DockingTabPage)
        _C1DockingTab = tab
        _TabPage = page
    End Sub

    ''' <summary>
    ''' 反向的步骤: 删除该页面 (连同其中的控件)
    ''' </summary>
    Friend Function Reverse(ByVal form As frmChild) As DeleteTabPageInfo
        ' The index is read now, so this must run while the page is still in TabPages; once it is
        ' gone, IndexOf gives -1 and the delete step would reinsert at an invalid spot.
        Return New DeleteTabPageInfo(_C1DockingTab, _TabPage, _C1DockingTab.TabPages.IndexOf(_TabPage), form.NewDeleteInfo(_TabPage))
    End Function

#End Region

#Region "IUndo 接口"

    Private Sub UnDo() Implements IUndoBase.UnDo
        ' Taken before Remove, since IndexOf returns -1 once the page is gone.
        Me._TabPage.Tag = Me._C1DockingTab.TabPages.IndexOf(Me._TabPage)
        Debug.Assert(CInt(Me._TabPage.Tag) >= 0 AndAlso CInt(Me._TabPage.Tag) < Me._C1DockingTab.TabPages.Count)
        Me._C1DockingTab.TabPages.Remove(Me._TabPage)
        ' Clearing Parent detaches the page from the control tree, not only from TabPages.
        Me._TabPage.Parent = Nothing
    End Sub
#End Region


End Class
