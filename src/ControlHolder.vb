Option Compare Text

Imports System.ComponentModel
Partial Public Class ControlHolder

#Region "属性"

    ''' <summary>
    ''' 控件显示名称，不可以设置
    ''' </summary>
    <Browsable(False)> _
    Public ReadOnly Property DisplayName() As String
        Get
            ' This is always the control's Name and has no setter, so it changes only when Name
            ' does.
            Return Name
        End Get
    End Property

    ''' <summary>
    ''' The summary says keys must be unique, but this setter accepts duplicates, so callers must
    ''' keep keys distinct.
    ''' </summary>
    Dim _Key As String
    ''' <summary>
    ''' 控件的唯一标识,不能重复
    ''' </summary>
    Public WriteOnly Property Key() As String
        Set(ByVal value As String)
            _Key = value
        End Set
    End Property

    ''' <summary>
    ''' OnPropertyValueChanged writes into this settings row; while it is Nothing, property changes
    ''' are not stored.
    ''' </summary>
    Private _DataRow As System.Data.DataRow
    Public WriteOnly Property DataRow() As System.Data.DataRow
        Set(ByVal value As System.Data.DataRow)
            _DataRow = value
        End Set
    End Property


    Dim _IsKnown As Boolean

    ''' <summary>
    ''' 控件是否激活
    ''' </summary>
    Dim _Activated As Boolean
    ''' <summary>
    ''' Read-only from outside. Only code inside ControlHolder can change _Activated.
    ''' </summary>
    Public ReadOnly Property Activated() As Boolean
        Get
            Return _Activated
        End Get
    End Property

    ''' <summary>
    ''' 控件是否被选择
    ''' </summary>
    Dim _Selected As Boolean
    Public ReadOnly Property Selected() As Boolean
        Get
            Return _Selected
        End Get
    End Property

    ''' <summary>
    ''' 控件是否被锁定
    ''' </summary>
    Dim _Locked As Boolean
    Public ReadOnly Property Locked() As Boolean
        Get
            Return _Locked
        End Get
    End Property

    Dim _DynamicKey As String
    ''' <summary>
    ''' 动态键
    ''' </summary>
    Public WriteOnly Property DynamicKey() As String
        Set(ByVal value As String)
            _DynamicKey = value
        End Set
    End Property

    ''' <summary>
    ''' 控件类型
    ''' </summary>
    Dim _ControlType As ControlTypeEnum
    Public WriteOnly Property ControlType() As ControlTypeEnum
        Set(ByVal value As ControlTypeEnum)
            _ControlType = value
        End Set
    End Property


    ''' <summary>
    ''' 是否是容器控件
    ''' </summary>
    Public ReadOnly Property IsContainer() As Boolean


    ''' <summary>
    ''' 宿主控件中嵌套的控件
    ''' </summary>
    Dim _ChildControl As Control
    Public ReadOnly Property ChildControl() As Control
        Get
            Return _ChildControl
        End Get
    End Property

    ''' <summary>
    ''' 嵌套控件宽是否固定
    ''' </summary>
    Public ReadOnly Property IsFixedWidth() As Boolean

    ''' <summary>
    ''' 嵌套控件宽高是否固定
    ''' </summary>
    Public ReadOnly Property IsFixedHeight() As Boolean

    ''' <summary>
    ''' 父控件
    ''' </summary>
    Public ReadOnly Property ParentHolder() As ControlHolder
#End Region

#Region "设计器"

    ''' <summary>
    ''' 宿主所在的设计窗口
    ''' </summary>
    <Browsable(False)> _
    Public ReadOnly Property TableLayout() As frmChild
        Get
            ' This is Nothing when the holder is not on a frmChild, which is why the handlers
            ' below check TableLayout before using it.
            Return TryCast(Me.FindForm(), frmChild)
        End Get
    End Property

    ''' <summary>
    ''' 宿主所在窗口的设计模型
    ''' </summary>
    <Browsable(False)> _
    Public ReadOnly Property Form() As FormModel
        Get
            ' This requires the holder to be on a frmChild; otherwise TableLayout is Nothing and
            ' this access throws.
            Return Me.TableLayout.Form
        End Get
    End Property

    ''' <summary>
    ''' 设计的组件: 控件, 或工具栏项这类不是控件的组件
    ''' </summary>
    <Browsable(False)> _
    Public Property Component() As System.ComponentModel.Component

    ''' <summary>
    ''' 设计的对象: 有嵌套控件时是该控件, 否则是 Component
    ''' </summary>
    <Browsable(False)> _
    Public ReadOnly Property Control() As Object
        Get
            ' The nested child takes precedence, so a holder built with a child reports that
            ' control even when Component is also set.
            If _ChildControl IsNot Nothing Then
                Return _ChildControl
            End If
            Return Component
        End Get
    End Property

    ''' <summary>
    ''' 正在操作的树节点
    ''' </summary>
    <Browsable(False)> _
    Public Property OprateTreeNode() As TreeNode

    ''' <summary>
    ''' 设计器中设计的子节点
    ''' </summary>
    <Browsable(False)> _
    Public Property InDesignerChildren() As TreeNodeCollection

    ''' <summary>
    ''' 所在的工具栏项, 它的 ControlHolder 是工具栏的宿主
    ''' </summary>
    <Browsable(False)> _
    Public Property InToolStrip() As Object

    ''' <summary>
    ''' 撤消步骤改动树时为 True
    ''' </summary>
    <Browsable(False)> _
    Public Property UndoingTreeChange() As Boolean

    ''' <summary>
    ''' 嵌套的分区控件的分隔位置
    ''' </summary>
    Public WriteOnly Property SplitPosition() As Integer
        Set(ByVal value As Integer)
            ' This requires a nested SplitContainer; with any other child, or none, the cast or
            ' the member access throws.
            CType(_ChildControl, SplitContainer).SplitterDistance = value
        End Set
    End Property

    ''' <summary>
    ''' 按嵌套控件重新放置宿主: 嵌套控件的位置移到宿主上, 宿主的大小跟随嵌套控件
    ''' </summary>
    Public Sub ResetLayout()
        If _ChildControl Is Nothing Then
            Return
        End If
        ' The holder moves by the child's offset and takes its size. A child at (5, 8) in a holder
        ' at (100, 50) gives a holder at (105, 58), and the child's on-screen position stays the
        ' same. Setting Bounds runs OnResize, which gives the child the same size it already has.
        Me.Bounds = New Rectangle(Me.Left + _ChildControl.Left, Me.Top + _ChildControl.Top, _ChildControl.Width, _ChildControl.Height)
        _ChildControl.Location = Point.Empty
    End Sub

    ''' <summary>
    ''' 属性值改变后, 把新值写入控件的设置行
    ''' </summary>
    Public Sub OnPropertyValueChanged(ByVal propertyName As String, ByVal newValue As Object, ByVal oldValue As Object)
        ' Only properties with a same-named column in the settings table are written; other
        ' properties are ignored. A Nothing value is stored as DBNull.Value, the value DataRow
        ' uses for a missing value.
        If _DataRow IsNot Nothing AndAlso _DataRow.Table.Columns.Contains(propertyName) Then
            If newValue Is Nothing Then
                _DataRow(propertyName) = DBNull.Value
            Else
                _DataRow(propertyName) = newValue
            End If
        End If
    End Sub

#End Region

#Region "事件"
    ''' <summary>
    ''' Handlers receive the holder itself as sender, typed as ControlHolder rather than Object.
    ''' </summary>
    Public Event ActivatedChanged(ByVal sender As ControlHolder, ByVal e As EventArgs)
    Public Event SelectedChanged(ByVal sender As ControlHolder, ByVal e As EventArgs)
    Public Event LockedChanged(ByVal sender As ControlHolder, ByVal e As EventArgs)
    Public Event DockStyleChanged(ByVal sender As ControlHolder, ByVal e As EventArgs)

    ''' <summary>
    ''' 嵌套控件的单击事件处理函数
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Public Sub ChildControlClickEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
        ' If Child_MouseDown saved the Checked state of a check box or radio button, it is written
        ' back so a design-time click does not toggle it. The saved value is then cleared so later
        ' clicks are not affected.
        If _checkedAtMouseDown IsNot Nothing Then CallByName(sender, "Checked", CallType.Set, _checkedAtMouseDown)
        _checkedAtMouseDown = Nothing
        If Me.TableLayout IsNot Nothing Then Me.TableLayout.HolderClicked(Me, (Control.ModifierKeys And Keys.Control) = Keys.Control)
    End Sub

#End Region

    ''' <summary>
    ''' This is a public field, so any code can replace it and no change event is raised.
    ''' </summary>
    Public TabIndexBox As TabIndexBox
    ''' <summary>
    ''' These fields hold pointer and move state between mouse events, so they keep their values
    ''' from one event to the next.
    ''' </summary>
    Private MouseDownLocation As Point
    Private OldLocation As Point
    Private LastFocusedControl As Control
    Private MovedInfo As MovedControlInfo
    ''' <summary>
    ''' This is non-Nothing only between the first SplitterMoving of a drag and SplitterMoved.
    ''' </summary>
    Private SplitterInfo As SplitterMovingInfo
    ''' <summary>
    ''' Tree_BeforeLabelEdit creates this record, and Tree_AfterLabelEdit uses it and clears it.
    ''' </summary>
    Private LabelEditInfo As TreeNodeLabelEditInfo
    Private LastMouseLocation As Point

    ''' <summary>
    ''' Focus given to the holder goes to the FocusLabel text box, so keyboard input lands in that
    ''' box and not the UserControl.
    ''' </summary>
    Private Sub ControlHolder_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        FocusLabel.Focus()
    End Sub

#Region "设计"
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' 包住一个设计的控件: 宿主的大小跟随控件, 单击控件即选择宿主
    ''' </summary>
    Friend Sub New(ByVal type As ControlTypeEnum, ByVal child As Control, ByVal parent As ControlHolder)
        ' Me.New runs InitializeComponent first, so the designer-created controls such as
        ' FocusLabel exist before the child is added.
        Me.New()
        _ControlType = type
        _ChildControl = child
        _ParentHolder = parent
        ' Only these six child types make the holder a container; any other child gives False.
        _IsContainer = TypeOf child Is GroupBox OrElse TypeOf child Is CustomPanel OrElse TypeOf child Is SplitContainer OrElse TypeOf child Is C1.Win.C1Command.C1DockingTab OrElse TypeOf child Is C1.Win.C1Command.C1NavBar OrElse TypeOf child Is C1.Win.C1Command.C1TopicBar
        ' Only text box children get a fixed height. This constructor leaves IsFixedWidth False.
        _IsFixedHeight = TypeOf child Is TextBox
        ' The holder takes the child's size before the child is placed at (0, 0), so the child
        ' exactly fills the holder. OnResize keeps it that way afterwards.
        Me.Size = child.Size
        child.Location = Point.Empty
        Me.Controls.Add(child)
        child.BringToFront()
        '月历和树的空白处在 Mono 中单击后不引发 Click, 它们在松开鼠标时选择宿主
        If TypeOf child Is MonthCalendar OrElse TypeOf child Is TreeView Then
            AddHandler child.MouseUp, AddressOf ChildControlClickEventHandler
        Else
            AddHandler child.Click, AddressOf ChildControlClickEventHandler
        End If
        ' Focus on the child is redirected to FocusLabel, so keys reach FocusLabel_KeyDown.
        AddHandler child.GotFocus, AddressOf ControlHolder_GotFocus
        AddHandler child.DoubleClick, AddressOf Child_DoubleClick
        ' MouseDown fires before Click, so the Checked state is saved before the click can toggle
        ' it.
        AddHandler child.MouseDown, AddressOf Child_MouseDown
        ' Click and focus of every control nested inside the child are wired the same way,
        ' descending through all levels.
        HookInner(child, True)
        If TypeOf child Is TreeView Then
            ' In-place label editing is turned on for design. The two handlers turn each changed
            ' label into an undo step.
            CType(child, TreeView).LabelEdit = True
            AddHandler CType(child, TreeView).BeforeLabelEdit, AddressOf Tree_BeforeLabelEdit
            AddHandler CType(child, TreeView).AfterLabelEdit, AddressOf Tree_AfterLabelEdit
        End If
        If TypeOf child Is TabControl Then
            ' Only pages that exist now are hooked here; Tab_ControlAdded hooks pages added later.
            For Each page As TabPage In CType(child, TabControl).TabPages
                AddHandler page.Click, AddressOf Page_Click
            Next
            AddHandler child.ControlAdded, AddressOf Tab_ControlAdded
        End If
        If TypeOf child Is SplitContainer Then
            AddHandler CType(child, SplitContainer).SplitterMoving, AddressOf Split_SplitterMoving
            AddHandler CType(child, SplitContainer).SplitterMoved, AddressOf Split_SplitterMoved
        End If
    End Sub

    ''' <summary>
    ''' 填满嵌套控件的内部控件 (表格、图表、浏览器、分区及其中的控件) 的单击和焦点也交给宿主; 页面和其中的宿主不在内
    ''' </summary>
    Private Sub HookInner(ByVal parent As Control, ByVal hook As Boolean)
        ' This recurses through all descendants. A nested holder or tab page is skipped together
        ' with its whole subtree, because Continue For also skips the recursive call.
        For Each inner As Control In parent.Controls
            If TypeOf inner Is ControlHolder OrElse TypeOf inner Is TabPage Then Continue For
            If hook Then
                AddHandler inner.Click, AddressOf ChildControlClickEventHandler
                AddHandler inner.GotFocus, AddressOf ControlHolder_GotFocus
            Else
                ' Passing False removes the same two handlers, reversing an earlier hook.
                RemoveHandler inner.Click, AddressOf ChildControlClickEventHandler
                RemoveHandler inner.GotFocus, AddressOf ControlHolder_GotFocus
            End If
            HookInner(inner, hook)
        Next
    End Sub

    ''' <summary>
    ''' 嵌套控件跟随宿主的大小
    ''' </summary>
    Protected Overrides Sub OnResize(ByVal e As EventArgs)
        MyBase.OnResize(e)
        If _ChildControl IsNot Nothing Then _ChildControl.Size = Me.Size
    End Sub

    ''' <summary>
    ''' 设计中单击复选框或单选按钮只选择它: 按下时的勾选状态在单击后恢复
    ''' </summary>
    Private _checkedAtMouseDown As Object

    Private Sub Child_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
        ' CallByName reads Checked late-bound, so one line serves both CheckBox and RadioButton.
        ' For any other sender the saved value is left as it was.
        If TypeOf sender Is CheckBox OrElse TypeOf sender Is RadioButton Then _checkedAtMouseDown = CallByName(sender, "Checked", CallType.Get)
    End Sub

    ''' <summary>
    ''' 单击多页控件或导航栏的页面: 选择宿主, 属性表是该页的表单
    ''' </summary>
    Private Sub Page_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' The sender must be a TabPage for this cast to succeed.
        If Me.TableLayout IsNot Nothing Then Me.TableLayout.PageClicked(Me, CType(sender, TabPage))
    End Sub

    Private Sub Tab_ControlAdded(ByVal sender As Object, ByVal e As ControlEventArgs)
        ' Removing the handler before adding it keeps exactly one handler per control, even if the
        ' same control is added again.
        RemoveHandler e.Control.Click, AddressOf Page_Click
        AddHandler e.Control.Click, AddressOf Page_Click
    End Sub

    ''' <summary>
    ''' 拖动分区控件的分隔条: 开始时记下原位置, 结束时记下撤消步骤
    ''' </summary>
    Private Sub Split_SplitterMoving(ByVal sender As Object, ByVal e As SplitterCancelEventArgs)
        ' SplitterMoving fires repeatedly during a drag. Creating the record only when none exists
        ' keeps the position from the start of the drag.
        If SplitterInfo Is Nothing Then SplitterInfo = New SplitterMovingInfo(Me)
    End Sub

    Private Sub Split_SplitterMoved(ByVal sender As Object, ByVal e As SplitterEventArgs)
        ' The step is recorded only when the drag started here and the holder is on a designer
        ' form. Clearing the record lets the next drag capture its own start.
        If SplitterInfo IsNot Nothing AndAlso Me.TableLayout IsNot Nothing Then Me.TableLayout.AddUndo(SplitterInfo)
        SplitterInfo = Nothing
    End Sub

    ''' <summary>
    ''' 在设计的树中直接改节点的文字: 开始时记下原文字, 改完后记下撤消步骤
    ''' </summary>
    Private Sub Tree_BeforeLabelEdit(ByVal sender As Object, ByVal e As NodeLabelEditEventArgs)
        LabelEditInfo = New TreeNodeLabelEditInfo(e.Node, Me)
    End Sub

    Private Sub Tree_AfterLabelEdit(ByVal sender As Object, ByVal e As NodeLabelEditEventArgs)
        ' e.Label is Nothing when the edit is cancelled. Under Option Compare Text the comparison
        ' ignores case, so a change only in letter case adds no step; in every case the record is
        ' dropped.
        If e.Label IsNot Nothing AndAlso e.Label <> e.Node.Text AndAlso LabelEditInfo IsNot Nothing AndAlso Me.TableLayout IsNot Nothing Then Me.TableLayout.AddUndo(LabelEditInfo)
        LabelEditInfo = Nothing
    End Sub

    Friend ReadOnly Property HolderType() As ControlTypeEnum
        Get
            Return _ControlType
        End Get
    End Property

    ''' <summary>
    ''' 选择或取消选择宿主
    ''' </summary>
    Friend Sub SetSelected(ByVal value As Boolean)
        ' An unchanged value returns without raising SelectedChanged, so handlers see only real
        ' changes.
        If _Selected = value Then Return
        _Selected = value
        RaiseEvent SelectedChanged(Me, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' 放子控件的容器: 分区控件是第 index 个分区, 多页控件和导航栏是第 index 页
    ''' </summary>
    Friend Function ContainerOf(ByVal index As Integer) As Control
        If TypeOf _ChildControl Is CustomSplitContainer Then
            Dim split As CustomSplitContainer = CType(_ChildControl, CustomSplitContainer)
            ' Any index other than 1 gives Panel1, so 0 and 2 both return Panel1.
            Return If(index = 1, split.Panel2, split.Panel1)
        ElseIf TypeOf _ChildControl Is TabControl Then
            Return CType(_ChildControl, TabControl).TabPages(index)
        End If
        ' Every other child is its own single container, and index is ignored.
        Return _ChildControl
    End Function

    ''' <summary>
    ''' 宿主所在容器的序号: 分区控件的分区、多页控件或导航栏的页
    ''' </summary>
    Friend Function ContainerIndex() As Integer
        ' A top-level holder, or one without a parent holder, counts as container 0.
        If Me.Parent Is Nothing OrElse _ParentHolder Is Nothing Then Return 0
        If TypeOf Me.Parent Is CustomSpliterPanel Then
            ' This matches ContainerOf: Panel2 gives 1, and any other split panel gives 0. As a
            ' result, ContainerOf(ContainerIndex()) on the parent holder returns this holder's
            ' Parent.
            Return If(Me.Parent Is CType(_ParentHolder.ChildControl, CustomSplitContainer).Panel2, 1, 0)
        ElseIf TypeOf Me.Parent Is TabPage Then
            ' IndexOf returns -1 if the page is not in the parent holder's TabControl.
            Return CType(_ParentHolder.ChildControl, TabControl).TabPages.IndexOf(CType(Me.Parent, TabPage))
        End If
        Return 0
    End Function

    ''' <summary>
    ''' 双击有标题的控件: FocusLabel 盖在控件上编辑标题, 回车确认, Esc 放弃
    ''' </summary>
    Private Sub Child_DoubleClick(ByVal sender As Object, ByVal e As EventArgs)
        ' ButtonBase also covers check boxes and radio buttons, so their captions are editable as
        ' well.
        If Not (TypeOf _ChildControl Is Label OrElse TypeOf _ChildControl Is ButtonBase OrElse TypeOf _ChildControl Is GroupBox) Then Return
        ' Placing FocusLabel at the top of the holder gives it a non-negative Left. EndLabelEdit
        ' and FocusLabel_KeyDown take that as the sign that a caption edit is open.
        FocusLabel.Bounds = New Rectangle(0, 0, Me.Width, FocusLabel.Height)
        FocusLabel.Text = _ChildControl.Text
        FocusLabel.BringToFront()
        FocusLabel.Focus()
    End Sub

    Private Sub EndLabelEdit(ByVal apply As Boolean)
        ' A negative Left means no edit is open, so a second call, such as Leave after Enter, does
        ' nothing.
        If FocusLabel.Left < 0 Then Return
        ' FocusLabel is parked at (-100, -100) before anything else, so a Leave raised during the
        ' update returns at once.
        FocusLabel.Location = New Point(-100, -100)
        Dim form As frmChild = Me.TableLayout
        ' Nothing is recorded when the edit was cancelled, the holder has no designer form, or the
        ' text is unchanged, compared without regard to case.
        If Not apply OrElse form Is Nothing OrElse FocusLabel.Text = _ChildControl.Text Then Return
        Dim sheet As PropertyBase = form.SheetOf(Me)
        Dim info As New PropertyChangedInfo("Text", New Object() {sheet})
        ' The new caption goes through the property sheet, not straight to the control, and the
        ' step is added to the undo list afterwards.
        CallByName(sheet, "Text", CallType.Set, FocusLabel.Text)
        form.AddUndo(info)
    End Sub

    ''' <summary>
    ''' 设计的树的节点: Insert 在选定的顶层节点后 (或最后) 加顶层节点, Ctrl+Delete 删除顶层节点, Ctrl+上/下 移动位置,
    ''' Ctrl+右 降为上一节点的子节点, Ctrl+左 升为父节点的同级节点; 每一步记下撤消步骤
    ''' </summary>
    Private Function TreeNodeKey(ByVal tree As TreeView, ByVal key As Keys) As Boolean
        Dim node As TreeNode = tree.SelectedNode
        Dim info As IUndoBase = Nothing
        Select Case key
            Case Keys.Insert
                ' With no selection, or with a child node selected, the new node goes to the end
                ' of the top level. With a top-level node at index 2 selected, it goes to index 3.
                Dim index As Integer = If(node Is Nothing OrElse node.Parent IsNot Nothing, tree.Nodes.Count, node.Index + 1)
                ' The default text ends in the total node count across all levels plus one. For
                ' example, 4 nodes in all gives a number of 5.
                node = tree.Nodes.Insert(index, "节点" & (tree.GetNodeCount(True) + 1))
                info = New AddTreeNodeInfo(node, Me)
            Case Keys.Delete
                ' Only top-level nodes are deleted here. Returning False lets Ctrl+Delete fall
                ' through to deleting the selected controls.
                If node Is Nothing OrElse node.Parent IsNot Nothing Then Return False
                info = New DeleteTreeNodeInfo(node, Me)
                node.Remove()
            Case Keys.Up, Keys.Down
                If node Is Nothing Then Return False
                Dim nodes As TreeNodeCollection = If(node.Parent Is Nothing, tree.Nodes, node.Parent.Nodes)
                Dim index As Integer = node.Index + If(key = Keys.Up, -1, 1)
                ' At either end the key is consumed with no change, so it does not move the
                ' selected controls instead.
                If index < 0 OrElse index >= nodes.Count Then Return True
                info = New TreeNodePositionChangedInfo(node, Me)
                ' Remove and then Insert moves the node by one place. In [a, b, c], moving b down
                ' gives index 2; after Remove the list is [a, c], and inserting at 2 gives [a, c,
                ' b].
                node.Remove()
                nodes.Insert(index, node)
            Case Keys.Right, Keys.Left
                If node Is Nothing Then Return False
                Dim target As TreeNodeCollection
                Dim index As Integer
                If key = Keys.Right Then
                    ' Right makes the node the last child of its previous sibling. A first node
                    ' has no previous sibling, so the key is only consumed.
                    If node.PrevNode Is Nothing Then Return True
                    target = node.PrevNode.Nodes
                    index = target.Count
                Else
                    If node.Parent Is Nothing Then Return True
                    target = If(node.Parent.Parent Is Nothing, tree.Nodes, node.Parent.Parent.Nodes)
                    ' Left places the node just after its former parent among the parent's
                    ' siblings.
                    index = node.Parent.Index + 1
                End If
                info = New TreeNodeParentChangedInfo(node, Me)
                node.Remove()
                target.Insert(index, node)
            Case Else
                Return False
        End Select
        ' After Delete the node is no longer in a tree, so it is recorded but not selected.
        Me.OprateTreeNode = node
        If node.TreeView IsNot Nothing Then tree.SelectedNode = node
        ' There is no Nothing check here; the caller, FocusLabel_KeyDown, returns earlier when
        ' TableLayout is Nothing.
        Me.TableLayout.AddUndo(info)
        Return True
    End Function

    Private Sub FocusLabel_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles FocusLabel.Leave
        ' Leaving the box confirms the edit. If Enter or Esc already ended it, EndLabelEdit
        ' returns at once.
        EndLabelEdit(True)
    End Sub

    ''' <summary>
    ''' 键盘: 编辑标题时回车确认、Esc 放弃; 否则方向键移动选择的控件, Delete 删除它们
    ''' </summary>
    Private Sub FocusLabel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles FocusLabel.KeyDown
        Dim form As frmChild = Me.TableLayout
        If form Is Nothing Then Return
        ' While a caption edit is open, only Enter and Esc act here; other keys reach the text box
        ' as typing.
        If FocusLabel.Left >= 0 Then
            If e.KeyCode = Keys.Enter OrElse e.KeyCode = Keys.Escape Then EndLabelEdit(e.KeyCode = Keys.Enter)
            Return
        End If
        ' Tree keys are tried first only for Insert or Ctrl combinations. When TreeNodeKey returns
        ' False, the key falls through to moving or deleting controls.
        If TypeOf _ChildControl Is TreeView AndAlso (e.KeyCode = Keys.Insert OrElse e.Control) Then
            e.Handled = TreeNodeKey(CType(_ChildControl, TreeView), e.KeyCode)
            If e.Handled Then Return
        End If
        Select Case e.KeyCode
            ' Each arrow passes a one-step offset, for example (-1, 0) for Left.
            Case Keys.Left : form.MoveSelection(New Point(-1, 0), True)
            Case Keys.Right : form.MoveSelection(New Point(1, 0), True)
            Case Keys.Up : form.MoveSelection(New Point(0, -1), True)
            Case Keys.Down : form.MoveSelection(New Point(0, 1), True)
            Case Keys.Delete : form.DeleteSelection()
            Case Else : Return
        End Select
        ' Handled is set only for keys acted on; Case Else returns first, so other keys keep their
        ' default handling.
        e.Handled = True
    End Sub
#End Region

End Class
