Option Compare Text
Public Class DeleteTabPageInfo
    Implements IUndoBase

#Region "内部变量定义"
    Private _DockingTab As C1.Win.C1Command.C1DockingTab
    Private _TabPage As C1.Win.C1Command.C1DockingTabPage
    Private _Index As Integer
    Friend dci As DeleteControlInfo
#End Region

#Region "Iundo 接口"

    Private Sub UnDo() Implements IUndoBase.UnDo
        Me._TabPage.Tag = Nothing
        Me._DockingTab.TabPages.Insert(Me._Index, Me._TabPage)
        ' The page goes back first, then dci.UnDo runs. A Nothing dci throws here.
        Me.dci.UnDo()
    End Sub
#End Region

End Class
