''' <summary>
''' Undo records for tree-node edits. Each action class keeps the node and its index from when a
''' node was added, deleted or moved, and its Undo reverses that edit. Every Undo sets
''' holder.UndoingTreeChange to True around the tree change and back to False afterwards, so the
''' change is marked as undo-driven only while it runs. HostContext pairs a ControlHolder document
''' with its host control.
''' </summary>
Friend Class HostContext

#Region "组件代码"
  Public Document As ControlHolder
  Public HostControl As System.Windows.Forms.Control
#End Region
End Class

#Region "Control重做&撤销基本操作存储"

#Region "增加"

''' <summary>
''' Undo record for an added node. Undo removes the node from whatever collection holds it at that
''' moment.
''' </summary>
Friend Class TreeViewUndoAction
  Implements IUndoBase

#Region "成员变量"
  '增加的节点
  Private addedNode As System.Windows.Forms.TreeNode
  '父节点
  Private parentNode As System.Windows.Forms.TreeNode
  'treeview
  Private ownerTreeView As System.Windows.Forms.TreeView
  '增加后插入位置
  Private insertIndex As Integer
  '控件
  Private holder As ControlHolder
#End Region

#Region "构造函数"
  Public Sub New(ByVal host As ControlHolder, ByVal node As System.Windows.Forms.TreeNode, ByVal parent As System.Windows.Forms.TreeNode, ByVal tree As System.Windows.Forms.TreeView, ByVal index As Integer)
    addedNode = node
    parentNode = parent
    ownerTreeView = tree
    insertIndex = index
    holder = host
  End Sub
#End Region

#Region "撤消"
  Public Sub Undo() Implements IUndoBase.Undo
    ' holder.UndoingTreeChange is True only while the removal runs and is set back to False right after.
    holder.UndoingTreeChange() = True
    addedNode.Remove()
    holder.UndoingTreeChange() = False
  End Sub
#End Region

End Class

#End Region

#Region "删除"

Friend Class NodeCollectionUndoAction
  Implements IUndoBase

#Region "成员变量"
  '删除节点
  Private deletedNode As TreeNode
  '控件
  Private holder As ControlHolder
  ' deletedNode节点的父结点的子节集合,是父对象,因为deletedNode移除后,父对象也就没有了.所以用变量保存
  Private parentNodes As TreeNodeCollection
  '删除节点插入位置
  Private insertIndex As Integer
#End Region

#Region "构造函数"
  Public Sub New(ByVal host As ControlHolder, ByVal node As TreeNode, ByVal nodes As TreeNodeCollection, ByVal index As Integer)
    deletedNode = node
    parentNodes = nodes

    insertIndex = index
    holder = host
  End Sub
#End Region

#Region "撤消"
  Public Sub Undo() Implements IUndoBase.Undo
    holder.UndoingTreeChange() = True
    ' This puts the node back at insertIndex of its old sibling collection. It matches the node's
    ' old spot only if that collection has not changed since.
    parentNodes.Insert(insertIndex, deletedNode)
    holder.UndoingTreeChange() = False
  End Sub
#End Region

End Class

#End Region

#Region "移动"

Friend Class NodeUndoAction
  Implements IUndoBase

#Region "成员变量"
  '移动节点
  Private movedNode As TreeNode
  '控件
  Private holder As ControlHolder
  '插入位置 
  Private insertIndex As Integer
#End Region

#Region "构造函数"
  Public Sub New(ByVal host As ControlHolder, ByVal node As TreeNode, ByVal index As Integer)
    movedNode = node

    insertIndex = index
    holder = host
  End Sub
#End Region

#Region "撤消"
  Public Sub Undo() Implements IUndoBase.Undo
    holder.UndoingTreeChange() = True
    Dim nodes As TreeNodeCollection
    ' The collection must be found before Remove, because a removed node's Parent and TreeView are
    ' Nothing. Example: a node moved from index 1 to 4 has insertIndex 1, so Undo takes it out at
    ' 4 and reinserts it at 1 under the same parent.
    If movedNode.Parent Is Nothing Then
      nodes = movedNode.TreeView.Nodes
    Else
      nodes = movedNode.Parent.Nodes
    End If
    movedNode.Remove()
    nodes.Insert(insertIndex, movedNode)
    holder.UndoingTreeChange() = False
  End Sub
#End Region

End Class

#End Region

#End Region
