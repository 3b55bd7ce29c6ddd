''' <summary>
''' Undo step for a tree node's label edit: the constructor captures the node's text, Undo writes it
''' back, and Reverse builds a new step from the current text.
''' </summary>
Public Class TreeNodeLabelEditInfo
Implements IUndoBase

#Region " Fields "
Private _Node As TreeNode
Private _Holder As ControlHolder
Private _NodeText As String
#End Region

''' <summary>
''' 记下节点当前的文字
''' </summary>
Friend Sub New(ByVal node As TreeNode, ByVal holder As ControlHolder)
_Node = node
_Holder = holder
_NodeText = node.Text
End Sub

Friend Function Reverse() As TreeNodeLabelEditInfo
Return New TreeNodeLabelEditInfo(_Node, _Holder)
End Function

''' <summary>
''' 撤消节点文字的编辑: 恢复原来的文字
''' </summary>
Public Sub Undo() Implements IUndoBase.Undo
_Node.Text = _NodeText
End Sub

End Class
