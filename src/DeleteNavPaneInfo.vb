Option Compare Text

Public Class DeleteNavPaneInfo
    Implements IUndoBase

#Region "内部变量定义"
    Private _NavBar As C1.Win.C1Command.C1NavBar
    Private _NavPanel As C1.Win.C1Command.C1NavBarPanel
    Private _Index As Integer
    Friend dci As DeleteControlInfo
#End Region

#Region "iundo 接口"

    Public Sub UnDo() Implements IUndoBase.UnDo
        Me._NavPanel.Tag = Nothing
        Me._NavBar.Panels.Insert(Me._Index, Me._NavPanel)
        ' The panel is reinserted before this runs. dci must be set, or this throws.
        Me.dci.UnDo()
    End Sub
#End Region

End Class
