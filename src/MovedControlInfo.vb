Option Compare Text
Imports System.Collections.Generic
Imports System.Windows.Forms

''' <summary>
''' Snapshots the locations of a set of control holders so that a move can be undone, or applied
''' step by step as an offset.
''' </summary>
Public Class MovedControlInfo
    Implements IUndoBase

#Region "IUndo 接口"

    ''' <summary>
    ''' 撤消移动: 控件宿主回到原来的位置; 在编辑器中设计时什么也不做
    ''' </summary>
    Private Sub UnDo() Implements IUndoBase.UnDo
        Dim holder As ControlHolder = CType(Me._Control, ControlHolder)
        ' The holders are moved as one batch, using the Form and TableLayout of the last holder in
        ' the list.
        If holder.Form.CurrentAction <> FormActionEnum.DesignerInEditor Then
            ' FireInProperty stays True while locations change. It is cleared before a single
            ' FireHolderPropertyChanged call.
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
    ''' <summary>
    ''' Ends up as the last holder from the constructor's list.
    ''' </summary>
    Private _Control As Control
    Private Holders As List(Of ControlLocationPair)

    ''' <summary>
    ''' 记下各宿主的当前位置
    ''' </summary>
    Friend Sub New(ByVal list As IEnumerable(Of ControlHolder))
        Holders = New List(Of ControlLocationPair)
        For Each h As ControlHolder In list
            ' Each pair keeps the location the holder had at construction. UnDo and MoveBy both
            ' start from it.
            Holders.Add(New ControlLocationPair With {.Holder = h, .Location = h.Location})
            _Control = h
        Next
    End Sub

    ''' <summary>
    ''' 各宿主移到记下的位置加上偏移量
    ''' </summary>
    Friend Sub MoveBy(ByVal offset As Point)
        For Each pair As ControlLocationPair In Holders
            ' Each call starts from the recorded location, so offsets never accumulate. For
            ' example, (10,20) with an offset of (5,-3) becomes (15,17).
            pair.Holder.Location = pair.Location + New Size(offset)
        Next
    End Sub

    Friend Function Reverse() As MovedControlInfo
        ' Snapshots the same holders at their current locations, so undoing the reverse step
        ' returns them here.
        Return New MovedControlInfo(Holders.Select(Function(p) p.Holder))
    End Function

End Class
