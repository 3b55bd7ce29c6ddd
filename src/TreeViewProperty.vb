' Presents a TreeView that is being designed as property-grid entries, in three groups. Tree-wide
' appearance settings pass straight through to the control. Properties of the selected node read
' tree.SelectedNode on every access, return an empty string, False or Color.Empty when no node is
' selected, and ignore writes in that case. Event handler scripts are kept as EventString fields
' and are not applied to the tree here. The node list travels as text through frmTreeEditor.ToText
' and FromText, and the tree field must refer to a TreeView before any non-event property is used.
Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.Windows.Forms
Imports System.Reflection
Imports System.Drawing

Class TreeViewProperty
    Inherits ControlPropertyBase

    '------------------------------------------------------------
    ' 动态属性
    '------------------------------------------------------------

    '用于获取当前正在编辑的控件
    Dim tree As TreeView

    ''' <summary>
    ''' Each of these fields holds the script text that the CodeEditor assigns for one tree event.
    ''' The matching property only stores it and returns it.
    ''' </summary>
    Private afterSelectNodeValue As EventString
    Private beforeSelectNodeValue As EventString
    Private afterExpandNodeValue As EventString
    Private beforeExpandNodeValue As EventString
    Private afterCheckNodeValue As EventString
    Private nodeMouseClickValue As EventString
    Private afterEditNodeValue As EventString
    Private beforeEditNodeValue As EventString
    Private nodeMouseDoubleClickValue As EventString
    Private nodeMouseHoverValue As EventString
    ''' <summary>
    ''' Last value set through NodesSettingString, which reads the tree's nodes and rebuilds them when set.
    ''' </summary>
    Private nodesSettingValue As String

    ''' <summary>
    ''' Assigns nothing, so tree and every event field start as Nothing. The event getters return
    ''' Nothing until a value is set.
    ''' </summary>
    Public Sub New()

    End Sub


#Region "基本"
    ''' <summary>
    ''' These tree-wide properties write straight to the control, so the designer preview changes at
    ''' once. Their DefaultValue attributes match the TreeView defaults (CheckBoxes False,
    ''' ShowPlusMinus and ShowLines True), and those defaults decide whether the grid shows a value
    ''' as changed.
    ''' </summary>
    <System.ComponentModel.Category("外观")> _
    <PropertyOrder(3.2)> _
    <System.ComponentModel.DefaultValue(False)> _
    <System.ComponentModel.DisplayName("显示复选框")> _
    <System.ComponentModel.MergableProperty(True)> _
    Public Property CheckBoxes() As Boolean
        Get
            Return tree.CheckBoxes
        End Get
        Set(ByVal value As Boolean)
            tree.CheckBoxes = value
        End Set
    End Property

    <System.ComponentModel.Category("外观")> _
    <System.ComponentModel.DisplayName("显示加减号")> _
    <PropertyOrder(3.3)> _
    <System.ComponentModel.DefaultValue(True)> _
    <System.ComponentModel.MergableProperty(True)> _
    Public Property ShowPlusMinus() As Boolean
        Get
            Return tree.ShowPlusMinus
        End Get
        Set(ByVal value As Boolean)
            tree.ShowPlusMinus = value
        End Set
    End Property

    <System.ComponentModel.Category("外观")> _
    <System.ComponentModel.DisplayName("显示节点连线")> _
    <PropertyOrder(3.4)> _
    <System.ComponentModel.DefaultValue(True)> _
    <System.ComponentModel.MergableProperty(True)> _
    Public Property ShowLines() As Boolean
        Get
            Return tree.ShowLines
        End Get
        Set(ByVal value As Boolean)
            tree.ShowLines = value
        End Set
    End Property

    ''' <summary>
    ''' The picked image value is stored in the tree's Tag, not in an ImageList. The getter returns
    ''' Tag converted to String, which is Nothing while Tag is unset.
    ''' </summary>
    <System.ComponentModel.Category("外观")> _
    <PropertyOrder(3.5)> _
    <System.ComponentModel.DisplayName("节点图标")> _
    <System.ComponentModel.Editor(GetType(ImageSelector), GetType(UITypeEditor))> _
    <System.ComponentModel.MergableProperty(True)> _
    Public Property ImageFile() As String
        Get
            Return tree.Tag
        End Get
        Set(ByVal value As String)
            tree.Tag = value
        End Set
    End Property

    <System.ComponentModel.Category("外观")> _
    <PropertyOrder(3.6)> _
    <System.ComponentModel.DisplayName("选定图标")> _
    <System.ComponentModel.Description("在选定节点处显示的图像。")> _
    <System.ComponentModel.Editor(GetType(ImageSelector), GetType(UITypeEditor))> _
    <System.ComponentModel.MergableProperty(True)> _
    Public Property SelectedImageFile() As String
        Get
            ' The string is stored as the TreeView's SelectedImageKey without any check, and it
            ' names an image for selected nodes.
            Return tree.SelectedImageKey
        End Get
        Set(ByVal value As String)
            tree.SelectedImageKey = value
        End Set
    End Property

    ''' <summary>
    ''' Selected-node properties carry MergableProperty(False), so the grid hides them when several
    ''' objects are selected at once. Their values describe a single node, and the node changes
    ''' whenever the selection in the tree changes.
    ''' </summary>
    <System.ComponentModel.DisplayName("节点名称")> _
    <PropertyOrder(1)> _
    <OnlyForDesigner(True)> _
    <System.ComponentModel.Category("选定节点")> _
    <System.ComponentModel.MergableProperty(False)> _
    Public Property NodeName() As String
        Get
            If tree.SelectedNode Is Nothing Then
                Return String.Empty
            Else
                Return tree.SelectedNode.Name
            End If
        End Get
        Set(ByVal value As String)
            ' With no node selected the write is dropped silently, and the getter keeps reporting
            ' an empty string.
            If tree.SelectedNode Is Nothing Then Exit Property
            Dim p As System.Reflection.PropertyInfo
            Dim node As TreeNode = tree.SelectedNode
            ' Looks up Name on the node's runtime type and sets it by reflection. Nothing is
            ' passed as the index arguments because Name is not an indexed property.
            p = node.GetType.GetProperty("Name")
            p.SetValue(node, value, Nothing)
        End Set
    End Property

    <System.ComponentModel.DisplayName("节点文本")> _
    <PropertyOrder(1.8)> _
    <OnlyForDesigner(True)> _
    <System.ComponentModel.Category("选定节点")> _
    <System.ComponentModel.MergableProperty(False)> _
    Public Property NodeText() As String
        Get
            If tree.SelectedNode Is Nothing Then
                Return String.Empty
            Else
                Return tree.SelectedNode.Text
            End If
        End Get
        Set(ByVal value As String)
            If tree.SelectedNode Is Nothing Then Exit Property
            Dim p As System.Reflection.PropertyInfo
            Dim node As TreeNode = tree.SelectedNode
            p = node.GetType.GetProperty("Text")
            p.SetValue(node, value, Nothing)
        End Set
    End Property

    ''' <summary>
    ''' Browsable(False) keeps NodeChecked out of the grid despite its category and order. It is
    ''' still readable and writable from code.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DisplayName("选中节点")> _
    <System.ComponentModel.Category("选定节点")> _
    <PropertyOrder(1.9)> _
    <OnlyForDesigner(True)> _
    <System.ComponentModel.MergableProperty(False)> _
    Public Property NodeChecked() As Boolean
        Get
            If tree.SelectedNode Is Nothing Then
                Return False
            Else
                Return tree.SelectedNode.Checked
            End If
        End Get
        Set(ByVal value As Boolean)
            If tree.SelectedNode Is Nothing Then Exit Property
            ' Unlike the other node setters, this assigns Checked directly. Setting
            ' TreeNode.Checked raises the tree's BeforeCheck and AfterCheck events.
            tree.SelectedNode.Checked = value
        End Set
    End Property

    <System.ComponentModel.Category("选定节点")> _
    <System.ComponentModel.DisplayName("节点提示")> _
    <PropertyOrder(2)> _
    <OnlyForDesigner(True)> _
    <System.ComponentModel.MergableProperty(False)> _
    Public Property NodeTooltip() As String
        Get
            If tree.SelectedNode Is Nothing Then
                Return String.Empty
            Else
                Return tree.SelectedNode.ToolTipText
            End If
        End Get
        Set(ByVal value As String)
            If tree.SelectedNode Is Nothing Then Exit Property
            Dim p As System.Reflection.PropertyInfo
            Dim node As TreeNode = tree.SelectedNode
            p = node.GetType.GetProperty("ToolTipText")
            p.SetValue(node, value, Nothing)
        End Set
    End Property

    <System.ComponentModel.DisplayName("节点图标")> _
    <System.ComponentModel.Category("选定节点")> _
    <PropertyOrder(3)> _
    <OnlyForDesigner(True)> _
    <System.ComponentModel.Editor(GetType(ImageSelector), GetType(UITypeEditor))> _
    <System.ComponentModel.MergableProperty(False)> _
    Public Property NodeImageFile() As String
        Get
            If tree.SelectedNode Is Nothing Then
                Return String.Empty
            Else
                ' Like the tree-level ImageFile, the node's image value lives in the node's Tag
                ' and is converted to String on the way out.
                Return tree.SelectedNode.Tag
            End If
        End Get
        Set(ByVal value As String)
            If tree.SelectedNode Is Nothing Then Exit Property
            Dim p As System.Reflection.PropertyInfo
            Dim node As TreeNode = tree.SelectedNode
            p = node.GetType.GetProperty("Tag")
            p.SetValue(node, value, Nothing)
        End Set
    End Property

    <System.ComponentModel.Description("节点处于选中状态时在该节点中显示的图像")> _
    <System.ComponentModel.DisplayName("选定图标")> _
    <System.ComponentModel.Category("选定节点")> _
    <PropertyOrder(4)> _
    <OnlyForDesigner(True)> _
    <System.ComponentModel.Editor(GetType(ImageSelector), GetType(UITypeEditor))> _
    <System.ComponentModel.MergableProperty(False)> _
    Public Property NodeSelectedImageFile() As String
        Get
            If tree.SelectedNode Is Nothing Then
                Return String.Empty
            Else
                Return tree.SelectedNode.SelectedImageKey
            End If
        End Get
        Set(ByVal value As String)
            If tree.SelectedNode Is Nothing Then Exit Property
            Dim p As System.Reflection.PropertyInfo
            Dim node As TreeNode = tree.SelectedNode
            p = node.GetType.GetProperty("SelectedImageKey")
            p.SetValue(node, value, Nothing)
        End Set
    End Property

    <System.ComponentModel.DisplayName("背景颜色")> _
    <System.ComponentModel.Category("选定节点")> _
    <PropertyOrder(6)> _
    <OnlyForDesigner(True)> _
    <System.ComponentModel.MergableProperty(False)> _
    Public Property NodeBackColor() As Color
        Get
            If tree.SelectedNode Is Nothing Then
                ' Nothing for a Color structure is Color.Empty, so the grid shows an empty color
                ' when no node is selected.
                Return Nothing
            Else
                Return tree.SelectedNode.BackColor
            End If
        End Get
        Set(ByVal value As Color)
            If tree.SelectedNode Is Nothing Then Exit Property
            Dim p As System.Reflection.PropertyInfo
            Dim node As TreeNode = tree.SelectedNode
            p = node.GetType.GetProperty("BackColor")
            p.SetValue(node, value, Nothing)
        End Set
    End Property

    <System.ComponentModel.DisplayName("字体颜色")> _
    <System.ComponentModel.Category("选定节点")> _
    <PropertyOrder(7)> _
    <OnlyForDesigner(True)> _
    <System.ComponentModel.MergableProperty(False)> _
    Public Property NodeForeColor() As Color
        Get
            If tree.SelectedNode Is Nothing Then
                Return Nothing
            Else
                Return tree.SelectedNode.ForeColor
            End If
        End Get
        Set(ByVal value As Color)
            If tree.SelectedNode Is Nothing Then Exit Property
            Dim p As System.Reflection.PropertyInfo
            Dim node As TreeNode = tree.SelectedNode
            p = node.GetType.GetProperty("ForeColor")
            p.SetValue(node, value, Nothing)
        End Set
    End Property



#End Region

#Region "事件"

    ''' <summary>
    ''' Each event property opens its script in CodeEditor and is flagged with IsEventProperty.
    ''' PropertyOrder sets its place in the event list, and HelpID links it to a help entry.
    ''' </summary>
    <System.ComponentModel.Category("事件")> _
    <IsEventProperty(True)> _
    <PropertyOrder(0.1)> _
    <System.ComponentModel.Description("选定节点后执行")> _
    <System.ComponentModel.Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <HelpID("0918")> _
    Public Property AfterSelectNode() As EventString
        Get
            Return Me.afterSelectNodeValue
        End Get
        Set(ByVal Value As EventString)
            Me.afterSelectNodeValue = Value
        End Set
    End Property

    <System.ComponentModel.Category("事件")> _
    <IsEventProperty(True)> _
    <PropertyOrder(0.2)> _
    <System.ComponentModel.Description("选定节点前执行")> _
    <System.ComponentModel.Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <HelpID("0919")> _
    Public Property BeforeSelectNode() As EventString
        Get
            Return Me.beforeSelectNodeValue
        End Get
        Set(ByVal Value As EventString)
            Me.beforeSelectNodeValue = Value
        End Set
    End Property

    <System.ComponentModel.Category("事件")> _
    <IsEventProperty(True)> _
    <PropertyOrder(0.3)> _
    <System.ComponentModel.Description("展开节点后执行")> _
    <System.ComponentModel.Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <HelpID("1310")> _
    Public Property AfterExpandNode() As EventString
        Get
            Return Me.afterExpandNodeValue
        End Get
        Set(ByVal Value As EventString)
            Me.afterExpandNodeValue = Value
        End Set
    End Property

    <System.ComponentModel.Category("事件")> _
    <IsEventProperty(True)> _
    <PropertyOrder(0.4)> _
    <System.ComponentModel.Description("展开节前执行")> _
    <System.ComponentModel.Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <HelpID("1311")> _
    Public Property BeforeExpandNode() As EventString
        Get
            Return Me.beforeExpandNodeValue
        End Get
        Set(ByVal Value As EventString)
            Me.beforeExpandNodeValue = Value
        End Set
    End Property

    <System.ComponentModel.Category("事件")> _
    <IsEventProperty(True)> _
    <PropertyOrder(0.41)> _
    <System.ComponentModel.Description("改变节点复选框状态后执行")> _
    <System.ComponentModel.Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <HelpID("1947")> _
    Public Property AfterCheckNode() As EventString
        Get
            Return Me.afterCheckNodeValue
        End Get
        Set(ByVal Value As EventString)
            Me.afterCheckNodeValue = Value
        End Set
    End Property

    ''' <summary>
    ''' NodeMouseClick, AfterEditNode and BeforeEditNode all use order 0.5, so PropertyOrder alone
    ''' does not fix their relative position.
    ''' </summary>
    <System.ComponentModel.Category("事件")> _
    <IsEventProperty(True)> _
    <PropertyOrder(0.5)> _
    <System.ComponentModel.Description("单击节点后执行")> _
    <System.ComponentModel.Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <HelpID("0885")> _
    Public Property NodeMouseClick() As EventString
        Get
            Return Me.nodeMouseClickValue
        End Get
        Set(ByVal Value As EventString)
            Me.nodeMouseClickValue = Value
        End Set
    End Property

    <System.ComponentModel.Category("事件")> _
    <IsEventProperty(True)> _
    <PropertyOrder(0.5)> _
    <System.ComponentModel.Description("编辑节点标题后执行")> _
    <System.ComponentModel.Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <HelpID("2396")> _
    Public Property AfterEditNode() As EventString
        Get
            Return Me.afterEditNodeValue
        End Get
        Set(ByVal Value As EventString)
            Me.afterEditNodeValue = Value
        End Set
    End Property

    <System.ComponentModel.Category("事件")> _
    <IsEventProperty(True)> _
    <PropertyOrder(0.5)> _
    <System.ComponentModel.Description("编辑节点标题前执行")> _
    <System.ComponentModel.Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <HelpID("2404")> _
    Public Property BeforeEditNode() As EventString
        Get
            Return Me.beforeEditNodeValue
        End Get
        Set(ByVal Value As EventString)
            Me.beforeEditNodeValue = Value
        End Set
    End Property

    <System.ComponentModel.Category("事件")> _
    <IsEventProperty(True)> _
    <PropertyOrder(0.6)> _
    <System.ComponentModel.Description("双击节点后执行")> _
    <System.ComponentModel.Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <HelpID("0886")> _
    Public Property NodeMouseDoubleClick() As EventString
        Get
            Return Me.nodeMouseDoubleClickValue
        End Get
        Set(ByVal Value As EventString)
            Me.nodeMouseDoubleClickValue = Value
        End Set
    End Property

    <System.ComponentModel.Category("事件")> _
    <IsEventProperty(True)> _
    <PropertyOrder(0.7)> _
    <System.ComponentModel.Description("鼠标停留在某一节点后执行")> _
    <System.ComponentModel.Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <HelpID("0920")> _
    Public Property NodeMouseHover() As EventString
        Get
            Return Me.nodeMouseHoverValue
        End Get
        Set(ByVal Value As EventString)
            Me.nodeMouseHoverValue = Value
        End Set
    End Property

#End Region

#Region "数据"
    ''' <summary>
    ''' Hidden from the grid, this carries the whole node list as text. Reads and writes go through
    ''' frmTreeEditor.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
     Public Property NodesSettingString() As String
        Get
            ' Serializes the tree's current nodes on every read and does not use
            ' nodesSettingValue. Edits made to the nodes directly therefore show up in the
            ' returned text.
            Return frmTreeEditor.ToText(tree.Nodes)
        End Get
        Set(ByVal Value As String)
            ' The raw string is kept before the nodes are rebuilt, so it is recorded even if
            ' FromText fails partway.
            Me.nodesSettingValue = Value
            frmTreeEditor.FromText(Value, tree.Nodes)
            ' Expands every node after loading, so the designer shows the full hierarchy instead
            ' of collapsed roots.
            tree.ExpandAll()
        End Set
    End Property
#End Region

#Region "未使用"


    ''' <summary>
    ''' ItemHeight keeps its value only in this field. Setting it does not change the tree's own
    ''' ItemHeight.
    ''' </summary>
    Private itemHeightValue As Integer

    <System.ComponentModel.Category("外观")> _
    <DefaultValue(0)> _
    <DisplayName("节点高度")> _
    <MergableProperty(True)> _
    <PropertyOrder(3.7)> _
    <System.ComponentModel.Description("设置节点高度，设为0表示使用默认高度。")> _
   Public Property ItemHeight() As Integer
        Get
            Return Me.itemHeightValue
        End Get
        Set(ByVal value As Integer)
            Me.itemHeightValue = value
        End Set
    End Property

    Private reservedText As String

#End Region

End Class
