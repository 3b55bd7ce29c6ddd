Option Compare Text
Imports System.Windows.Forms

''' <summary>
''' Records a split container's splitter distance, so undo can restore it.
''' </summary>
Public Class SplitterMovingInfo
    Implements IUndoBase

#Region "IUndo 接口"


    Public Sub UnDo() Implements IUndoBase.UnDo
        ' FireInProperty is set while the position and layout change, and it is cleared before one
        ' FireHolderPropertyChanged call at the end.
        Me._ControlHolder.TableLayout.FireInProperty = True
        ' The split position is written in DesignerInDesigner mode; the earlier action is restored
        ' before the layout reset.
        Dim action As FormActionEnum = Me._ControlHolder.Form.CurrentAction
        Me._ControlHolder.Form.CurrentAction = FormActionEnum.DesignerInDesigner
        Me._ControlHolder.SplitPosition = Me._Pos
        Me._ControlHolder.Form.CurrentAction = action
        Me._ControlHolder.ResetLayout()
        Me._ControlHolder.TableLayout.FireInProperty = False
        Me._ControlHolder.TableLayout.FireHolderPropertyChanged()
    End Sub
#End Region

    Private _ControlHolder As ControlHolder
    Private _Pos As Integer

    ''' <summary>
    ''' 记下分区控件当前的分隔位置
    ''' </summary>
    Friend Sub New(ByVal holder As ControlHolder)
        _ControlHolder = holder
        ' ChildControl must be a SplitContainer, or the cast fails. The distance is read once, at
        ' construction.
        _Pos = CType(holder.ChildControl, SplitContainer).SplitterDistance
    End Sub

    Friend Function Reverse() As SplitterMovingInfo
        ' Captures the holder's present splitter distance, so undoing the reverse step returns the
        ' splitter to where it is now.
        Return New SplitterMovingInfo(_ControlHolder)
    End Function
End Class
