Option Compare Text
Imports System.Collections.Generic
Imports System.Windows.Forms

Public Class MovedControlInfo
    Implements IUndoBase

#Region "IUndo 接口"

    ''' <summary>
    ''' CObj makes these calls late-bound. The runtime type of _Control must expose TableLayout,
    ''' Form and ResetLayout, or a MissingMemberException is thrown.
    ''' </summary>
    Private Sub UnDo() Implements IUndoBase.UnDo
        CObj(Me._Control).TableLayout.FireInProperty = True
        If CObj(Me._Control).Form.CurrentAction <> FormActionEnum.DesignerInEditor Then
            For Each pair As ControlLocationPair In Me.Holders
                pair.Holder.Location = pair.Location
            Next
            CObj(Me._Control).ResetLayout()
            CObj(Me._Control).TableLayout.FireInProperty = False
            CObj(Me._Control).TableLayout.FireHolderPropertyChanged()
        End If
    End Sub

#End Region
    Private _Control As Control
    Private Holders As List(Of ControlLocationPair)

End Class
