Option Compare Text
Imports System.Collections.Generic
Imports System.Windows.Forms

Public Class MovedControlInfo
    Implements IUndoBase

#Region "IUndo 接口"

    ''' <summary>
    ''' 撤消移动: 控件宿主回到原来的位置; 在编辑器中设计时什么也不做
    ''' </summary>
    Private Sub UnDo() Implements IUndoBase.UnDo
        Dim holder As ControlHolder = CType(Me._Control, ControlHolder)
        If holder.Form.CurrentAction <> FormActionEnum.DesignerInEditor Then
            holder.TableLayout.FireInProperty = True
            For Each pair As ControlLocationPair In Me.Holders
                pair.Holder.Location = pair.Location
            Next
            holder.ResetLayout()
            holder.TableLayout.FireInProperty = False
            holder.TableLayout.FireHolderPropertyChanged()
        End If
    End Sub

#End Region
    Private _Control As Control
    Private Holders As List(Of ControlLocationPair)

End Class
