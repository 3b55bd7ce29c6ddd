Option Compare Text
''' <summary>
''' Records a tab page removed from a docking tab, with its former position and the delete info for
''' its controls, so undo restores both.
''' </summary>
Public Class DeleteTabPageInfo
    Implements IUndoBase

#Region "内部变量定义"
    Private _DockingTab As C1.Win.C1Command.C1DockingTab
    Private _TabPage As C1.Win.C1Command.C1DockingTabPage
    ''' <summary>
    ''' This is the page's position in TabPages when it was deleted. Insert needs it to lie between
    ''' 0 and the current page count.
    ''' </summary>
    Private _Index As Integer
    Friend dci As DeleteControlInfo

    Friend Sub New(ByVal tab As C1.Win.C1Command.C1DockingTab, ByVal page As C1.Win.C1Command.C1DockingTabPage, ByVal index As Integer, ByVal info As DeleteControlInfo)
        _DockingTab = tab
        _TabPage = page
        _Index = index
        dci = info
    End Sub

    ''' <summary>
    ''' Gives the add step, whose own UnDo removes the page again.
    ''' </summary>
    Friend Function Reverse() As AddTabPageInfo
        Return New AddTabPageInfo(_DockingTab, _TabPage)
    End Function
#End Region

#Region "Iundo 接口"

    Private Sub UnDo() Implements IUndoBase.UnDo
        ' Clears the index that an add step's UnDo left in Tag.
        Me._TabPage.Tag = Nothing
        Me._DockingTab.TabPages.Insert(Me._Index, Me._TabPage)
        ' The page goes back first, then dci.UnDo runs. A Nothing dci throws here.
        Me.dci.UnDo()
    End Sub
#End Region

End Class
