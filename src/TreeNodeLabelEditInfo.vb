''' <summary>
''' This implements IUndoBase. Its state is the node, its holder and the node's label text.
''' </summary>
Public Class TreeNodeLabelEditInfo
Implements IUndoBase

#Region " Fields "
Private _Node As TreeNode
Private _Holder As ControlHolder
Private _NodeText As String
#End Region

End Class
