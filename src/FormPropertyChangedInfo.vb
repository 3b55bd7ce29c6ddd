' Undo records for a form designer, each implementing IUndoBase. The constructor captures the
' state to restore, UnDo puts it back, and Reverse builds the opposite record from the state as it
' is at that moment. Redo therefore depends on calling Reverse before UnDo, so that the new record
' captures what UnDo is about to overwrite; add and delete records reverse into each other.
' Property records send Name to the component, page or node and set every other property by
' reflection. Tree node records act according to the owning form's CurrentAction, and in the
' Normal case they move the node and rebuild the tree view through BuildTreeView.
Option Compare Text
Friend Class FormPropertyChangedInfo
    Implements IUndoBase

    ''' <summary>
    ''' "Name" is written to _Holder.Component; any other value names a public property on _Holder's
    ''' runtime type and is read and written by reflection.
    ''' </summary>
    Private _PropName As String
    Private _Holder As FormProperty
    Private _OldValue As Object

    ''' <summary>
    ''' The caller supplies the old value here, whereas the tab page and tree node records read it
    ''' themselves at construction.
    ''' </summary>
    Friend Sub New(ByVal propName As String, ByVal holder As FormProperty, ByVal oldValue As Object)
        _PropName = propName
        _Holder = holder
        _OldValue = oldValue
    End Sub

    ''' <summary>
    ''' 反向的步骤: 该属性的当前值
    ''' </summary>
    Friend Function Reverse() As FormPropertyChangedInfo
        ' Reads the current value by reflection, so this must run before UnDo to capture what UnDo
        ' will overwrite. For "Name" the value is read from the holder's own Name property,
        ' although UnDo writes it to Component.Name. If _PropName names no public property,
        ' GetProperty returns Nothing and this call throws.
        Return New FormPropertyChangedInfo(_PropName, _Holder, _Holder.GetType.GetProperty(_PropName).GetValue(_Holder, Nothing))
    End Function

#Region " IUndo 接口 "

    Private Sub UnDo() Implements IUndoBase.UnDo
        ' FireInProperty stays True through the write and ResetLayout, and goes back to False just
        ' before FireHolderPropertyChanged is called.
        _Holder.ControlHolder.TableLayout.FireInProperty = True
        ' CurrentAction reads UnDoRedo during the write and returns to Normal before
        ' OnPropertyValueChanged, so that notification runs under Normal.
        _Holder.Form.CurrentAction = FormActionEnum.UnDoRedo

        Select Case _PropName

            Case "Name"
                ' The name goes straight to the component and bypasses the reflection path used
                ' for every other property.
                _Holder.Component.Name = CType(_OldValue, String)

            Case Else

                ' _OldValue must be assignable to the property's type; SetValue does no
                ' conversion.
                Dim info As System.Reflection.PropertyInfo = _Holder.GetType.GetProperty(_PropName)
                info.SetValue(_Holder, _OldValue, Nothing)
        End Select

        ' The layout is reset after the value changes and before any change notification is sent.
        _Holder.ControlHolder.ResetLayout()
        _Holder.ControlHolder.TableLayout.FireInProperty = False
        _Holder.ControlHolder.TableLayout.FireHolderPropertyChanged()
        _Holder.Form.CurrentAction = FormActionEnum.Normal
        ' Passes the value just restored, followed by Nothing, as the two value arguments.
        _Holder.ControlHolder.OnPropertyValueChanged(_PropName, _OldValue, Nothing)
    End Sub

#End Region

End Class

''' <summary>
''' Undo record for one property of the property sheet behind a selected page of a multi-page
''' control; it reads the old value itself.
''' </summary>
Public Class TabPagePropertyChangedInfo
    Implements IUndoBase

    Private _PropertyBase As PropertyBase
    Private _TabPage As C1.Win.C1Command.C1DockingTabPage
    Private _PropName As String
    Private _OldValue As Object

    ''' <summary>
    ''' 记下多页控件的表单中选定页面的属性的当前值
    ''' </summary>
    Friend Sub New(ByVal sheet As PropertyBase, ByVal page As C1.Win.C1Command.C1DockingTabPage, ByVal propName As String)
        _PropertyBase = sheet
        _TabPage = page
        _PropName = propName
        ' Late-bound read: propName must exist on sheet's runtime type. For "Name" the captured
        ' value comes from the sheet, while UnDo writes it to the page. Create the record before
        ' applying the change.
        _OldValue = CallByName(sheet, propName, CallType.Get)
    End Sub

    Friend Function Reverse() As TabPagePropertyChangedInfo
        ' Reads the same property again, so calling this before UnDo yields a record that redoes
        ' the change.
        Return New TabPagePropertyChangedInfo(_PropertyBase, _TabPage, _PropName)
    End Function

#Region " IUndo 接口 "

    Private Sub UnDo() Implements IUndoBase.UnDo

        ' IsUndoRedo is True only around the write. Unlike the form record, no layout reset or
        ' change notification follows.
        _PropertyBase.IsUndoRedo = True

        Select Case _PropName

            Case "Name"
                ' Only the page's Name changes; the sheet's Name property is left as it was.
                _TabPage.Name = CType(_OldValue, String)

            Case Else

                Dim info As System.Reflection.PropertyInfo = _PropertyBase.GetType.GetProperty(_PropName)
                info.SetValue(_PropertyBase, _OldValue, Nothing)
        End Select

        _PropertyBase.IsUndoRedo = False
    End Sub

#End Region

End Class

''' <summary>
''' Undo record for one property of a selected tree node, set either through its property sheet or
''' on the node itself.
''' </summary>
Public Class TreeNodePropertyChangedInfo
    Implements IUndoBase

    Private _PropName As String
    Private _Node As System.Windows.Forms.TreeNode
    Private _PropertyBase As PropertyBase
    Private _OldValue As Object

    ''' <summary>
    ''' 记下树的表单中选定节点的属性的当前值
    ''' </summary>
    Friend Sub New(ByVal propName As String, ByVal node As System.Windows.Forms.TreeNode, ByVal sheet As PropertyBase)
        _PropName = propName
        _Node = node
        _PropertyBase = sheet
        ' Reads the value late-bound from the sheet, including for "Name", which UnDo nevertheless
        ' writes to the node.
        _OldValue = CallByName(sheet, propName, CallType.Get)
    End Sub

    Friend Function Reverse() As TreeNodePropertyChangedInfo
        ' Captures the current value afresh; call this before UnDo to get the matching redo
        ' record.
        Return New TreeNodePropertyChangedInfo(_PropName, _Node, _PropertyBase)
    End Function

#Region " IUndo 接口 "

    Private Sub UnDo() Implements IUndoBase.UnDo

        ' With a sheet, the value goes through the sheet, except Name, which goes to the node.
        ' Without a sheet only "Text" is restored, onto the node, and any other name does nothing.
        If _PropertyBase IsNot Nothing Then

            _PropertyBase.IsUndoRedo = True

            Select Case _PropName

                Case "Name"
                    _Node.Name = CType(_OldValue, String)

                Case Else

                    Dim info As System.Reflection.PropertyInfo = _PropertyBase.GetType.GetProperty(_PropName)
                    info.SetValue(_PropertyBase, _OldValue, Nothing)
            End Select

            _PropertyBase.IsUndoRedo = False

        Else

            If _PropName = "Text" Then
                _Node.Text = CType(_OldValue, String)
            End If

        End If

    End Sub

#End Region

End Class

''' <summary>
''' Undo record for a tree node that was added. Undoing removes it only when the form's action is
''' Normal; under any other action the tree is left unchanged.
''' </summary>
Public Class AddTreeNodeInfo
    Implements IUndoBase

    Private _Node As System.Windows.Forms.TreeNode
    Private _OwnerHolder As ControlHolder

    Friend Sub New(ByVal node As System.Windows.Forms.TreeNode, ByVal holder As ControlHolder)
        _Node = node
        _OwnerHolder = holder
    End Sub

    Friend Function Reverse() As DeleteTreeNodeInfo
        ' The delete record reads the node's tree, index and next node immediately, so call this
        ' while the node is still in the tree, before UnDo.
        Return New DeleteTreeNodeInfo(_Node, _OwnerHolder)
    End Function

#Region "IUndo 接口"

    Private Sub UnDo() Implements IUndoBase.UnDo
        Select Case _OwnerHolder.Form.CurrentAction
            Case FormActionEnum.Normal
                _Node.Remove()
                ' After the removal the tree view is rebuilt from the children of the holder's
                ' OprateTreeNode.
                _OwnerHolder.Form.BuildTreeView(_OwnerHolder.OprateTreeNode.Nodes)
            Case Else

        End Select
    End Sub
#End Region
End Class

''' <summary>
''' Plain pair of a control holder and a point, held in public fields.
''' </summary>
Public Class ControlLocationPair
    Public Holder As ControlHolder
    Public Location As Point
End Class

''' <summary>
''' Plain pair of a control holder and a parent control, held in public fields.
''' </summary>
Public Class ParentChildPair
    Public Holder As ControlHolder
    Public Parent As Control
End Class

''' <summary>
''' Undo record for a deleted node. Depending on the form's CurrentAction, it puts the node back or
''' removes designer and tool strip items.
''' </summary>
Public Class DeleteTreeNodeInfo
    Implements IUndoBase

    Private _Node As System.Windows.Forms.TreeNode
    Private _NextNode As System.Windows.Forms.TreeNode
    Private _TreeView As System.Windows.Forms.TreeView
    Private _Index As Integer
    Private _OwnerHolder As ControlHolder

    ''' <summary>
    ''' 记下要删除的树顶层节点和它的位置
    ''' </summary>
    Friend Sub New(ByVal node As System.Windows.Forms.TreeNode, ByVal holder As ControlHolder)
        _Node = node
        _NextNode = node.NextNode
        ' The node must belong to a tree view when the record is made, because UnDo inserts into
        ' this view's root collection.
        _TreeView = node.TreeView
        ' Top-level position. A root node deleted at index 2 of 5 returns to index 2 when undone.
        _Index = node.Index
        _OwnerHolder = holder
    End Sub

    Friend Function Reverse() As AddTreeNodeInfo
        ' The add record keeps only the node and holder, so it can be built at any time.
        Return New AddTreeNodeInfo(_Node, _OwnerHolder)
    End Function

#Region "IUndo 接口"

    Private Sub UnDo() Implements IUndoBase.UnDo

        Select Case _OwnerHolder.Form.CurrentAction

            Case FormActionEnum.Normal

                Debug.Print("系统已经在此将ToolStrip的删除简化为属性更改。这样在Undo和Redo中就不需要再将此属性还原，如果有问题，可以注掉这行，恢复上面的代码")

                _TreeView.Nodes.Insert(_Index, _Node)
                _OwnerHolder.Form.BuildTreeView(_OwnerHolder.OprateTreeNode.Nodes)

            Case FormActionEnum.DesignerInDesigner

                ' In nested designer mode, undoing the deletion takes the node out of
                ' InDesignerChildren rather than reinserting it.
                _OwnerHolder.InDesignerChildren.Remove(_Node)

            Case FormActionEnum.DesignerInToolStripMenuItem

                Dim item As ToolStripMenuItem = TryCast(_OwnerHolder.InToolStrip, ToolStripMenuItem)

                ' A hidden menu item is made visible again and taken out of its ToolStrip's Items.
                ' A visible one instead has the holder's control removed from its drop-down items.
                If item.Visible = False Then
                    Dim MyToolStrip As ToolStrip
                    MyToolStrip = CType(_OwnerHolder.InToolStrip.ControlHolder.Control, ToolStrip)

                    item.Visible = True
                    MyToolStrip.Items.Remove(item)

                Else
                    item.DropDownItems.Remove(_OwnerHolder.Control)
                End If

            Case FormActionEnum.DesignerInToolStrip

                ' Same split for a plain tool strip item. When hidden it is made visible and
                ' removed via ParentHolder.Control; otherwise it is removed via
                ' ParentHolder.Component.
                If CType(_OwnerHolder.Control, ToolStripItem).Visible = False Then
                    CType(_OwnerHolder.Control, ToolStripItem).Visible = True
                    CType(_OwnerHolder.ParentHolder.Control, ToolStrip).Items.Remove(CType(_OwnerHolder.Control, ToolStripItem))

                Else
                    CType(_OwnerHolder.ParentHolder.Component, ToolStrip).Items.Remove(CType(_OwnerHolder.Control, ToolStripItem))
                End If

            Case Else

                'Indexd为0说明删除的是ContextMeun的SubItem，此时的Undo按照ToolStripMenuItem的操作来做
                If _Index = 0 Then

                    ' The item is reinserted at position 0 of the drop-down belonging to the menu
                    ' item in the Tag of OprateTreeNode's grandparent. Any other index does
                    ' nothing in this branch.
                    Dim item As ToolStripMenuItem = CType(_OwnerHolder.OprateTreeNode.Parent.Parent.Tag, ToolStripMenuItem)
                    item.DropDown.Items.Insert(_Index, CType(_Node.Tag, ToolStripMenuItem))
                    _OwnerHolder.Form.BuildTreeView(_OwnerHolder.OprateTreeNode.Nodes)

                End If

        End Select
    End Sub

#End Region

End Class

''' <summary>
''' Undo record for a node moved to another parent; it returns the node to the collection and index
''' it had when the record was made.
''' </summary>
Public Class TreeNodeParentChangedInfo
    Implements IUndoBase

    Private _Node As System.Windows.Forms.TreeNode
    Private _OwnerHolder As ControlHolder
    Private _OldParentCol As TreeNodeCollection
    Private _Index As Integer

    ''' <summary>
    ''' 记下节点当前所在的节点集合和位置
    ''' </summary>
    Friend Sub New(ByVal node As System.Windows.Forms.TreeNode, ByVal holder As ControlHolder)
        _Node = node
        _OwnerHolder = holder
        ' A root node has no Parent, so its collection is the tree view's own Nodes; the node must
        ' be in a tree either way.
        _OldParentCol = If(node.Parent Is Nothing, node.TreeView.Nodes, node.Parent.Nodes)
        _Index = node.Index
    End Sub

    Friend Function Reverse() As TreeNodeParentChangedInfo
        ' Captures the node's current parent collection and index, so call this before UnDo.
        Return New TreeNodeParentChangedInfo(_Node, _OwnerHolder)
    End Function

#Region "IUndo 接口"

    Private Sub UnDo() Implements IUndoBase.UnDo

        Select Case _OwnerHolder.Form.CurrentAction

            Case FormActionEnum.Normal

                Debug.Print("系统已经在此将ToolStrip的删除简化为属性更改。这样在Undo和Redo中就不需要再将此属性还原，如果有问题，可以注掉这行，恢复上面的代码")

                ' Removing first detaches the node. Moved from index 1 under A to under B, it then
                ' returns to index 1 under A.
                _Node.Remove()
                _OldParentCol.Insert(_Index, _Node)
                _OwnerHolder.Form.BuildTreeView(_OwnerHolder.OprateTreeNode.Nodes)
            Case FormActionEnum.DesignerInDesigner

                ' The designer and tool strip branches below repeat the delete record's handling:
                ' removal from InDesignerChildren, or from the tool strip or drop-down.
                _OwnerHolder.InDesignerChildren.Remove(_Node)
            Case FormActionEnum.DesignerInToolStripMenuItem

                Dim item As ToolStripMenuItem = TryCast(_OwnerHolder.InToolStrip, ToolStripMenuItem)

                If item.Visible = False Then

                    Dim MyToolStrip As ToolStrip
                    MyToolStrip = CType(_OwnerHolder.InToolStrip.ControlHolder.Control, ToolStrip)

                    item.Visible = True
                    MyToolStrip.Items.Remove(item)

                Else
                    item.DropDownItems.Remove(_OwnerHolder.Control)
                End If
            Case FormActionEnum.DesignerInToolStrip
                If CType(_OwnerHolder.Control, ToolStripItem).Visible = False Then
                    CType(_OwnerHolder.Control, ToolStripItem).Visible = True

                    CType(_OwnerHolder.ParentHolder.Control, ToolStrip).Items.Remove(CType(_OwnerHolder.Control, ToolStripItem))

                Else
                    CType(_OwnerHolder.ParentHolder.Component, ToolStrip).Items.Remove(CType(_OwnerHolder.Control, ToolStripItem))
                End If
            Case Else
        End Select
    End Sub
#End Region
End Class

''' <summary>
''' Undo record for a node reordered among its siblings under the same parent.
''' </summary>
Public Class TreeNodePositionChangedInfo
    Implements IUndoBase

    Private _Node As System.Windows.Forms.TreeNode
    Private _OwnerHolder As ControlHolder
    Private _OldIndex As Integer

    Friend Sub New(ByVal node As System.Windows.Forms.TreeNode, ByVal holder As ControlHolder)
        _Node = node
        _OwnerHolder = holder
        ' Index within the sibling collection at the time the record is made.
        _OldIndex = node.Index
    End Sub

    Friend Function Reverse() As TreeNodePositionChangedInfo
        ' Captures the current index, so call this before UnDo to get the redo record.
        Return New TreeNodePositionChangedInfo(_Node, _OwnerHolder)
    End Function
#Region "IUndo 接口"
    Private Sub UnDo() Implements IUndoBase.UnDo
        ' Only the Normal action restores the order; under any other action the node stays where
        ' it is.
        Select Case _OwnerHolder.Form.CurrentAction
            Case FormActionEnum.Normal

                Debug.Print("系统已经在此将ToolStrip的删除简化为属性更改。这样在Undo和Redo中就不需要再将此属性还原，如果有问题，可以注掉这行，恢复上面的代码")

                ' A root node sits in the tree view's own Nodes. _OldIndex counts positions
                ' after removal: a node moved from 1 to 3 among five goes back to 1.
                Dim parentNodes As TreeNodeCollection = If(_Node.Parent Is Nothing, _Node.TreeView.Nodes, _Node.Parent.Nodes)
                parentNodes.Remove(_Node)
                parentNodes.Insert(_OldIndex, _Node)
                _OwnerHolder.Form.BuildTreeView(_OwnerHolder.OprateTreeNode.Nodes)

        End Select
    End Sub
#End Region
End Class
