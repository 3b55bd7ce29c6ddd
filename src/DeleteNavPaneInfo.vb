Option Compare Text

''' <summary>
''' Records a panel removed from a nav bar, with its former position and the delete info for its
''' contents, so undo can put both back.
''' </summary>
Public Class DeleteNavPaneInfo
    Implements IUndoBase

#Region "内部变量定义"
    Private _NavBar As C1.Win.C1Command.C1NavBar
    Private _NavPanel As C1.Win.C1Command.C1NavBarPanel
    ''' <summary>
    ''' This is the panel's position in Panels at the moment it was removed, and UnDo passes it to
    ''' Insert.
    ''' </summary>
    Private _Index As Integer
    Friend dci As DeleteControlInfo

    Friend Sub New(ByVal bar As C1.Win.C1Command.C1NavBar, ByVal panel As C1.Win.C1Command.C1NavBarPanel, ByVal index As Integer, ByVal info As DeleteControlInfo)
        _NavBar = bar
        _NavPanel = panel
        _Index = index
        dci = info
    End Sub

    ''' <summary>
    ''' Gives the add step, whose own undo removes this panel again.
    ''' </summary>
    Friend Function Reverse() As AddNavPaneInfo
        Return New AddNavPaneInfo(_NavBar, _NavPanel)
    End Function
#End Region

#Region "iundo 接口"

    Public Sub UnDo() Implements IUndoBase.UnDo
        ' Clears the index that an add step's UnDo stored in Tag.
        Me._NavPanel.Tag = Nothing
        Me._NavBar.Panels.Insert(Me._Index, Me._NavPanel)
        ' The panel is reinserted before this runs. dci must be set, or this throws.
        Me.dci.UnDo()
    End Sub
#End Region

End Class
