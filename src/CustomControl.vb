' Defines the WinForms and C1 control subclasses, undo records and small dialogs used by a form
' designer. Container controls implement InterfaceTabindexHandler by passing themselves and their
' child collection to FormFunctions when tab-order editing starts and stops. Input controls keep a
' BooleanEnum ReadOnly and turn it into ReadOnly, Enabled or AutoCheck, either through
' CreaterFunctions.SetReadOnly or through their own SetReadOnly. The two drop-down controls wrap
' list boxes that are shown in separate forms. DeleteControlInfo, PropertyChangedInfo and
' AddControlInfo implement IUndoBase and each restores one recorded change. Option Compare Text
' makes VB string comparison operators in this file ignore case.
Option Compare Text

Imports C1.Win.C1Command
Imports C1.Win.C1Input
Imports System.ComponentModel

''' <summary>
''' A docking tab page that stores an image path and forwards tab-order editing of its child
''' controls to FormFunctions.
''' </summary>
Public Class CustomDockingTabPage
    Inherits C1DockingTabPage
    Implements InterfaceTabindexHandler

    ''' <summary>
    ''' Backing field for ImageFile; setting ImageFile only stores the path, and nothing in this
    ''' class loads an image from it.
    ''' </summary>
    Private PagePro As String

    Public Sub New()
    End Sub

    Public Property ImageFile() As String

        Get
            Return PagePro

        End Get

        Set(ByVal Value As String)
            PagePro = Value

        End Set
    End Property


    ''' <summary>
    ''' Browsable(False) hides this property from the property grid, while the Editor attribute
    ''' names TabOrderEditor as its UI editor; the value set is kept in n2 and cannot be read back
    ''' through the property.
    ''' </summary>
    <Editor(GetType(TabOrderEditor), GetType(System.Drawing.Design.UITypeEditor)), Browsable(False)> _
    Public WriteOnly Property CurrentTabOrder() As Integer Implements InterfaceTabindexHandler.CurrentTabOrder
        Set(ByVal value As Integer)
            n2 = value
        End Set
    End Property

    ''' <summary>
    ''' The value given as MaxTabOrder is stored in the field CurrentIndex, not in a field with a
    ''' matching name.
    ''' </summary>
    <Browsable(False)> _
    Public WriteOnly Property MaxTabOrder() As Integer Implements InterfaceTabindexHandler.MaxTabOrder
        Set(ByVal value As Integer)
            CurrentIndex = value
        End Set
    End Property

    Dim n2 As Integer

    Dim CurrentIndex As Integer

    ''' <summary>
    ''' Hands both this page and its own Controls collection to FormFunctions; StopSetTabOrder later
    ''' receives the same collection but not the page.
    ''' </summary>
    Public Sub StartSetTabOrder() Implements InterfaceTabindexHandler.StartSetTabOrder
        FormFunctions.StartSetTabOrder(Me, Me.Controls)
    End Sub

    Public Sub StopSetTabOrder() Implements InterfaceTabindexHandler.StopSetTabOrder
        FormFunctions.StopSetTabOrder(Me.Controls)
    End Sub
End Class

''' <summary>
''' A plain panel that takes part in tab-order editing the same way as the tab page and repaints
''' after mouse clicks; CustomSplitContainer puts one in each of its halves.
''' </summary>
Public Class CustomSpliterPanel
    Inherits Panel
    Implements InterfaceTabindexHandler

    ''' <summary>
    ''' Write-only and hidden from the grid; the value is kept in n1.
    ''' </summary>
    <Editor(GetType(TabOrderEditor), GetType(System.Drawing.Design.UITypeEditor)), Browsable(False)> _
    Public WriteOnly Property CurrentTabOrder() As Integer Implements InterfaceTabindexHandler.CurrentTabOrder
        Set(ByVal value As Integer)
            n1 = value
        End Set
    End Property

    <Browsable(False)> _
    Public WriteOnly Property MaxTabOrder() As Integer Implements InterfaceTabindexHandler.MaxTabOrder
        Set(ByVal value As Integer)
            CurrentIndex = value
        End Set
    End Property

    Dim n1 As Integer

    Dim CurrentIndex As Integer

    Public Sub StartSetTabOrder() Implements InterfaceTabindexHandler.StartSetTabOrder
        FormFunctions.StartSetTabOrder(Me, Me.Controls)
    End Sub

    Public Sub StopSetTabOrder() Implements InterfaceTabindexHandler.StopSetTabOrder
        FormFunctions.StopSetTabOrder(Me.Controls)
    End Sub

    ''' <summary>
    ''' The base call runs first so MouseUp handlers see the event before the repaint; Invalidate
    ''' only queues a repaint, unlike the Refresh used by CustomGroupBox, which paints at once.
    ''' </summary>
    Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
        MyBase.OnMouseUp(e)
        Me.Invalidate()
    End Sub
End Class

''' <summary>
''' A nav-bar panel that stores a large and a small image path and forwards tab-order editing like
''' the other containers.
''' </summary>
Public Class CustomNavBarPanel
    Inherits C1NavBarPanel
    Implements InterfaceTabindexHandler

    Private PagePro As String


    ''' <summary>
    ''' Backing field for SmallImageFile, stored separately from the ImageFile path in PagePro.
    ''' </summary>
    Private PagePro2 As String

    Public Sub New()
    End Sub

    Public Property ImageFile() As String

        Get
            Return PagePro
        End Get

        Set(ByVal Value As String)
            PagePro = Value
        End Set
    End Property

    Public Property SmallImageFile() As String

        Get
            Return PagePro2
        End Get

        Set(ByVal Value As String)
            PagePro2 = Value
        End Set
    End Property

    ''' <summary>
    ''' Same write-only, hidden tab-order pattern as the other containers; the value lands in n1.
    ''' </summary>
    <Editor(GetType(TabOrderEditor), GetType(System.Drawing.Design.UITypeEditor)), Browsable(False)> _
   Public WriteOnly Property CurrentTabOrder() As Integer Implements InterfaceTabindexHandler.CurrentTabOrder
        Set(ByVal value As Integer)
            n1 = value
        End Set
    End Property

    <Browsable(False)> _
    Public WriteOnly Property MaxTabOrder() As Integer Implements InterfaceTabindexHandler.MaxTabOrder
        Set(ByVal value As Integer)
            CurrentIndex = value
        End Set
    End Property

    Dim n1 As Integer

    Dim CurrentIndex As Integer

    ''' <summary>
    ''' Passes this panel and its child controls to FormFunctions to begin tab-order editing.
    ''' </summary>
    Public Sub StartSetTabOrder() Implements InterfaceTabindexHandler.StartSetTabOrder
        FormFunctions.StartSetTabOrder(Me, Me.Controls)
    End Sub

    Public Sub StopSetTabOrder() Implements InterfaceTabindexHandler.StopSetTabOrder
        FormFunctions.StopSetTabOrder(Me.Controls)
    End Sub
End Class

''' <summary>
''' A split container whose two halves each hold a CustomSpliterPanel filling that half, so each
''' half takes part in tab-order editing.
''' </summary>
Public Class CustomSplitContainer
    Inherits SplitContainer

    Private SplitterPanel1 As CustomSpliterPanel

    Private SplitterPanel2 As CustomSpliterPanel

    ''' <summary>
    ''' 每个分区中放一个填满它的 CustomSpliterPanel, 分区中的控件放在它里面
    ''' </summary>
    Public Sub New()
        ' Dock Fill makes each inner panel follow its half whenever the splitter moves or the
        ' container is resized.
        SplitterPanel1 = New CustomSpliterPanel With {.Dock = DockStyle.Fill}
        SplitterPanel2 = New CustomSpliterPanel With {.Dock = DockStyle.Fill}
        MyBase.Panel1.Controls.Add(SplitterPanel1)
        MyBase.Panel2.Controls.Add(SplitterPanel2)
    End Sub

    ''' <summary>
    ''' Shadows is not an override: code that holds a CustomSplitContainer reference gets the inner
    ''' CustomSpliterPanel, while code using a SplitContainer-typed reference still gets the base
    ''' SplitterPanel, so controls added there sit outside the inner panel.
    ''' </summary>
    Public ReadOnly Shadows Property Panel1() As CustomSpliterPanel
        Get
            Return Me.SplitterPanel1
        End Get
    End Property


    Public ReadOnly Shadows Property Panel2() As CustomSpliterPanel
        Get
            Return Me.SplitterPanel2
        End Get
    End Property

End Class

''' <summary>
''' A user control that repaints itself after every layout pass.
''' </summary>
Public Class CustomChart
    Inherits UserControl

    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Handles the control's own Layout event; Invalidate queues a full repaint so drawing reflects
    ''' the new size.
    ''' </summary>
    Private Sub LayoutChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Layout
        Me.Invalidate()
    End Sub

End Class

''' <summary>
''' A group box that repaints synchronously after a mouse release and forwards tab-order editing of
''' its children.
''' </summary>
Public Class CustomGroupBox
    Inherits GroupBox
    Implements InterfaceTabindexHandler

    ''' <summary>
    ''' Refresh paints this box and its children immediately instead of waiting for the message
    ''' queue.
    ''' </summary>
    Private Sub mMouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Me.MouseUp
        Refresh()
    End Sub

    ''' <summary>
    ''' Write-only and hidden from the grid; the value is kept in n3.
    ''' </summary>
    <Editor(GetType(TabOrderEditor), GetType(System.Drawing.Design.UITypeEditor)), Browsable(False)> _
    Public WriteOnly Property CurrentTabOrder() As Integer Implements InterfaceTabindexHandler.CurrentTabOrder
        Set(ByVal value As Integer)
            n3 = value
        End Set
    End Property

    <Browsable(False)> _
    Public WriteOnly Property MaxTabOrder() As Integer Implements InterfaceTabindexHandler.MaxTabOrder
        Set(ByVal value As Integer)
            CurrentIndex = value
        End Set
    End Property

    Dim n3 As Integer

    Dim CurrentIndex As Integer

    ''' <summary>
    ''' Passes this group box and its child controls to FormFunctions to begin tab-order editing.
    ''' </summary>
    Public Sub StartSetTabOrder() Implements InterfaceTabindexHandler.StartSetTabOrder
        FormFunctions.StartSetTabOrder(Me, Me.Controls)
    End Sub

    Public Sub StopSetTabOrder() Implements InterfaceTabindexHandler.StopSetTabOrder
        FormFunctions.StopSetTabOrder(Me.Controls)
    End Sub
End Class

''' <summary>
''' Same layout-driven repaint as CustomChart.
''' </summary>
Public Class CustomMainTableGrid
    Inherits UserControl

    Private components As System.ComponentModel.IContainer

    Private Sub LayoutChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Layout
        Me.Invalidate()
    End Sub
End Class

''' <summary>
''' Same layout-driven repaint as CustomChart.
''' </summary>
Public Class CustomPainter
    Inherits UserControl

    Private components As System.ComponentModel.IContainer

    Private Sub LayoutChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Layout
        Me.Invalidate()
    End Sub
End Class

''' <summary>
''' A panel with the same tab-order forwarding and synchronous mouse-up repaint as CustomGroupBox.
''' </summary>
Public Class CustomPanel
    Inherits Panel
    Implements InterfaceTabindexHandler

    <Editor(GetType(TabOrderEditor), GetType(System.Drawing.Design.UITypeEditor)), Browsable(False)> _
    Public WriteOnly Property CurrentTabOrder() As Integer Implements InterfaceTabindexHandler.CurrentTabOrder
        Set(ByVal value As Integer)
            n3 = value
        End Set
    End Property

    <Browsable(False)> _
    Public WriteOnly Property MaxTabOrder() As Integer Implements InterfaceTabindexHandler.MaxTabOrder
        Set(ByVal value As Integer)
            CurrentIndex = value
        End Set
    End Property

    Dim n3 As Integer

    Dim CurrentIndex As Integer

    Public Sub StartSetTabOrder() Implements InterfaceTabindexHandler.StartSetTabOrder
        FormFunctions.StartSetTabOrder(Me, Me.Controls)
    End Sub

    Public Sub StopSetTabOrder() Implements InterfaceTabindexHandler.StopSetTabOrder
        FormFunctions.StopSetTabOrder(Me.Controls)
    End Sub

    ''' <summary>
    ''' Handles the panel's own MouseUp; Refresh repaints the panel and its children at once.
    ''' </summary>
    Private Sub mMouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Me.MouseUp
        Refresh()
    End Sub

End Class

Partial Public Class CustomRecordGrid
    Inherits UserControl

    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Backing field for Table, holding the table name.
    ''' </summary>
    Private TablePro As String

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The setter stores the name before calling ShowTable, so ShowTable sees the new name;
    ''' assigning the same name again still calls ShowTable.
    ''' </summary>
    Public Property Table() As String

        Get
            Return TablePro
        End Get
        Set(ByVal Value As String)
            TablePro = Value
            ShowTable()
        End Set
    End Property

End Class

Partial Public Class CustomTable
    Inherits UserControl

    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Backing field for Table, holding the table name.
    ''' </summary>
    Private TablePro As String

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Works like CustomRecordGrid.Table: store the name, then call ShowTable, on every assignment.
    ''' </summary>
    Public Property Table() As String

        Get
            Return TablePro
        End Get
        Set(ByVal Value As String)
            TablePro = Value
            ShowTable()
        End Set
    End Property

End Class

''' <summary>
''' A tree node carrying two image paths that callers can read but that this class offers no way to
''' set.
''' </summary>
Public Class CustomTreeNode
    Inherits TreeNode

    Private PagePro As String

    Private PagePro3 As String

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Read-only; it returns whatever PagePro holds.
    ''' </summary>
    Public ReadOnly Property ImageFile() As String

        Get
            Return PagePro
        End Get
    End Property


    Public ReadOnly Property SelectedImageFile() As String

        Get
            Return PagePro3
        End Get
    End Property
End Class


''' <summary>
''' A user control that repaints when its Browser navigates or the page title changes.
''' </summary>
Public Class CustomWebBrowser
    Inherits UserControl

    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' One handler serves both Browser events, so any navigation or title change queues a repaint.
    ''' </summary>
    Private Sub WebPagePropertyChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Browser.Navigated, Browser.DocumentTitleChanged
        Me.Invalidate()
    End Sub

End Class

''' <summary>
''' Undo record for a delete: it holds the removed holders together with the parents they came from,
''' their property sheets, and any variables and commands, and puts all of them back into the form.
''' </summary>
Public Class DeleteControlInfo
    Implements IUndoBase

    ''' <summary>
    ''' The form that everything is restored into.
    ''' </summary>
    Dim mForm As frmChild
    ''' <summary>
    ''' Each pair links a removed holder to the container it was removed from.
    ''' </summary>
    Dim mParentChildTree As List(Of ParentChildPair)
    Dim tmpVariable As Dictionary(Of String, Object)
    Dim tmpCommand As Dictionary(Of String, Object)

    ''' <summary>
    ''' Property sheets of the deleted holders, keyed by name; Undo writes them back into the form's
    ''' sheet table under the same keys.
    ''' </summary>
    Friend ListConrolProperty As Dictionary(Of String, PropertyBase)

    ''' <summary>
    ''' 删除的宿主 (连同其中的宿主) 和它们的属性表
    ''' </summary>
    Friend Sub New(ByVal form As frmChild, ByVal tree As List(Of ParentChildPair), ByVal sheets As Dictionary(Of String, PropertyBase))
        mForm = form
        mParentChildTree = tree
        ListConrolProperty = sheets
        ' Both tables start empty; Undo writes whatever they hold into PropertyObjects and
        ' EventsObjects.
        tmpVariable = New Dictionary(Of String, Object)
        tmpCommand = New Dictionary(Of String, Object)
    End Sub

    Friend ReadOnly Property Pairs() As List(Of ParentChildPair)
        Get
            Return mParentChildTree
        End Get
    End Property

    ''' <summary>
    ''' Returns the first non-zero count among pairs, variables and commands, because the numeric If
    ''' tests are true for any non-zero value. Example: 0 pairs, 3 variables and 5 commands give 3;
    ''' when all three are empty the result is 0.
    ''' </summary>
    Public ReadOnly Property Count() As Integer
        Get
            If mParentChildTree.Count Then
                Return mParentChildTree.Count
            End If
            If tmpVariable.Count Then
                Return tmpVariable.Count
            End If
            Return tmpCommand.Count
        End Get
    End Property

    ''' <summary>
    ''' 撤消删除: 控件宿主放回原来的容器, 属性表、变量和命令放回窗口
    ''' </summary>
    Public Sub Undo() Implements IUndoBase.Undo
        ' Each holder goes back into its recorded parent, where Controls.Add places it last in the
        ' collection, and back into the form's control list; pairs are restored in list order.
        For Each pair As ParentChildPair In mParentChildTree
            pair.Parent.Controls.Add(pair.Holder)
            mForm.ListContols.Add(pair.Holder)
        Next
        For Each item As KeyValuePair(Of String, PropertyBase) In ListConrolProperty
            ' Sheets are assigned by key rather than added, so an entry that already exists under
            ' that key is overwritten instead of raising an error.
            mForm.ListConrolProperty(item.Key) = item.Value
        Next
        For Each item As KeyValuePair(Of String, Object) In tmpVariable
            ' Variables and commands are restored last, also by key assignment.
            mForm.PropertyObjects(item.Key) = item.Value
        Next
        For Each item As KeyValuePair(Of String, Object) In tmpCommand
            mForm.EventsObjects(item.Key) = item.Value
        Next
    End Sub

End Class

''' <summary>
''' Undo record for a property change made on several objects: it captures each object's current
''' value of one named property and can set those values back.
''' </summary>
Public Class PropertyChangedInfo
    Implements IUndoBase

    Dim mPropertyName As String

    ''' <summary>
    ''' The number of objects captured, which is the number of keys passed to the constructor.
    ''' </summary>
    Public ReadOnly Property Count() As Integer
        Get

            Return m.Count
        End Get
    End Property

    ''' <summary>
    ''' One Pair per object, in the order the keys were enumerated.
    ''' </summary>
    Dim m As List(Of Pair)

    ''' <summary>
    ''' 记下各对象该属性的当前值
    ''' </summary>
    Friend Sub New(ByVal propertyName As String, ByVal keys As IEnumerable)
        ' Values are read late-bound with CallByName, so every key must expose a readable property
        ' with this exact name or the constructor throws before the record is complete.
        mPropertyName = propertyName
        m = New List(Of Pair)
        ' The keys are enumerated exactly once, here.
        For Each key As Object In keys
            m.Add(New Pair(key, CallByName(key, propertyName, CallType.Get)))
        Next
    End Sub

    ''' <summary>
    ''' 反向的步骤: 各对象的当前值
    ''' </summary>
    Friend Function Reverse() As PropertyChangedInfo
        ' Builds a fresh record of the same property on the same objects, capturing their values
        ' as they are now. Example: Text was "A" when recorded and is now "B"; Reverse captures
        ' "B", Undo sets "A", and undoing the reversed record sets "B" again, so Reverse must be
        ' called before Undo.
        Return New PropertyChangedInfo(mPropertyName, m.Select(Function(p) p.Key).ToArray)
    End Function

    ''' <summary>
    ''' 撤消属性改变: 每个对象的该属性恢复为原值
    ''' </summary>
    Public Sub Undo() Implements IUndoBase.Undo
        ' Writes the captured values back in capture order through a late-bound set, so the
        ' property must also be writable.
        For Each p As Pair In m
            CallByName(p.Key, mPropertyName, CallType.Set, p.Value)
        Next
    End Sub

    ''' <summary>
    ''' An immutable pairing of an object with the property value captured for it.
    ''' </summary>
    Private Class Pair

        Private mKey As Object

        Private mValue As Object

        Public Sub New(ByVal key As Object, ByVal value As Object)
            mKey = key
            mValue = value
        End Sub

        Public ReadOnly Property Key() As Object
            Get
                Return mKey
            End Get

        End Property

        Public ReadOnly Property Value() As Object

            Get
                Return mValue
            End Get

        End Property

    End Class
End Class

Partial Public Class frmTreeViewEditor
    Inherits frmTreeEditor

#Region " Windows 窗体设计器生成的代码 "

    ''' <summary>
    ''' Designer-created container and buttons of the node-text editor dialog.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    Friend WithEvents btnSaveAs As System.Windows.Forms.Button
    Friend WithEvents btnOpen As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
#End Region

    ''' <summary>
    ''' The tree being edited; its nodes change only when OK is pressed.
    ''' </summary>
    Dim mTreeView As TreeView

    ''' <summary>
    ''' 编辑的树: 打开时复制它的节点, 确定时节点写回
    ''' </summary>
    Friend Property TreeView() As TreeView
        Get
            Return mTreeView
        End Get
        Set(ByVal value As TreeView)
            ' The value must not be Nothing, because its Nodes are converted to NodesText right
            ' away; all later editing works on that text, not on the tree.
            mTreeView = value
            NodesText = ToText(value.Nodes)
        End Set
    End Property

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        ' FromText rebuilds the tree's nodes from the edited text before the dialog closes with
        ' OK, so the TreeView property must have been set beforehand.
        FromText(NodesText, mTreeView.Nodes)
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        ' Closing with Cancel leaves the tree untouched, because only NodesText was changed.
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnOpen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOpen.Click
        ' The filter offers node text files (*.txt) first and all files second.
        Using dlg As New OpenFileDialog With {.Filter = "节点文件|*.txt|所有文件|*.*"}
            ' The file's contents replace the edited text; the tree itself still changes only on
            ' OK.
            If dlg.ShowDialog(Me) = DialogResult.OK Then NodesText = IO.File.ReadAllText(dlg.FileName)
        End Using
    End Sub

    Private Sub btnSaveAs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSaveAs.Click
        Using dlg As New SaveFileDialog With {.Filter = "节点文件|*.txt|所有文件|*.*"}
            ' Saves the current edited text, including edits not yet applied to the tree.
            If dlg.ShowDialog(Me) = DialogResult.OK Then IO.File.WriteAllText(dlg.FileName, NodesText)
        End Using
    End Sub

End Class

<Description("检查框")> _
Partial Public Class CustomCheckBox
    Inherits CheckBox
    Implements SetReadOnlyInterFace

    ''' <summary>
    ''' Backing field for the shadowing ReadOnly property.
    ''' </summary>
    Private ReadOnlyPro As BooleanEnum

    ''' <summary>
    ''' Setting ReadOnly only stores the value; it takes effect at the next CheckedChanged or when
    ''' SetReadOnlyProperty is called.
    ''' </summary>
    Public Shadows Property [ReadOnly]() As BooleanEnum Implements SetReadOnlyInterFace.ReadOnly

        Get
            Return ReadOnlyPro
        End Get
        Set(ByVal value As BooleanEnum)
            ReadOnlyPro = value
        End Set
    End Property

    ''' <summary>
    ''' Accepts any value CBool can convert: Nothing gives False, "True" or 1 gives True, and text
    ''' that cannot be converted throws InvalidCastException. Code using a CheckBox-typed reference
    ''' still sees the base Boolean Checked.
    ''' </summary>
    Public Shadows Property Checked() As Object
        Get
            Return MyBase.Checked
        End Get
        Set(value As Object)
            MyBase.Checked = CBool(value)
        End Set
    End Property

    ''' <summary>
    ''' Reapplies the read-only state each time the check changes, including changes made from code.
    ''' </summary>
    Private Sub mCheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.CheckedChanged
        SetReadOnly()
    End Sub

    Public Sub SetReadOnlyProperty() Implements SetReadOnlyInterFace.SetReadOnlyProperty
        SetReadOnly()
    End Sub

    ''' <summary>
    ''' 只读时用户不能点选改变勾选状态
    ''' </summary>
    Private Sub SetReadOnly()
        ' Only TrueString turns AutoCheck off; FalseString and Default leave clicking enabled.
        ' Code can still set Checked while AutoCheck is off.
        Me.AutoCheck = (ReadOnlyPro <> BooleanEnum.TrueString)
    End Sub
End Class


''' <summary>
''' 表示下拉列表显示前景。
''' </summary>
<Description("复选下拉列表")> _
Public Class CustomCheckedComboBox
    Inherits C1DropDownControl
    Implements SetReadOnlyInterFace

#Region "控件内部属性变量"
    ''' <summary>
    ''' Backing fields: the read-only state, the text separator, the edit flag and the drop-down
    ''' size limits read when the drop-down opens.
    ''' </summary>
    Private ReadOnlyPro As BooleanEnum
    Private SeparatorValue As Char
    Private mAllowEdit As Boolean
    Private mdropDownWidth As Integer
    Private mdropDownHeight As Integer
    Private mMaxDropDownItems As Integer
#End Region

    ''' <summary>
    ''' The single list owned by this control; each drop-down form borrows it and hands it back on
    ''' close, so checked states and items persist between drop-downs.
    ''' </summary>
    Private WithEvents CheckedListBox As CustomCheckedListBox
    ''' <summary>
    ''' The drop-down form currently showing the list; a new one is created on every opening.
    ''' </summary>
    Dim MultiEditor As frmMultiValueEditor
    ''' <summary>
    ''' Re-raised from the list's ItemCheck with this control as the sender.
    ''' </summary>
    Public Event ItemCheck(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs)

    ''' <summary>
    ''' Raised together with ItemCheck and carrying the new state and the affected item.
    ''' </summary>
    Public Event SelectedIndexChanged(ByVal sender As Object, ByVal e As CheckedListBoxSelectEventArgs)

    ''' <summary>
    ''' 用于发生于至少有一项文本需要重新绘制的时间。
    ''' </summary>
    Public Event Format(ByVal sender As Object, ByVal e As ListControlConvertEventArgs)

    Public Sub New()
        ' A comma is the default separator, matching the DefaultValue on Separator.
        SeparatorValue = ","c
        ' The list lives with the box and is lent to each drop-down form, so it gets the binding context a form would give it.
        CheckedListBox = New CustomCheckedListBox With {.BindingContext = New BindingContext, .CheckOnClick = True}
    End Sub
#Region "附加属性"

    ''' <summary>
    ''' 获取或设置一个值，指示控件是否可用。
    ''' </summary>
    ''' <value> 有效值有
    ''' Evvivia.BooleanEnum.TrueString---控件可用
    ''' Evvivia.BooleanEnum.FalseString---控件不可用
    ''' </value>
    <Description("获取或设置一个值，指示控件是否可用。")> _
    <PropertyOrder(4)> _
    <DefaultValue(BooleanEnum.FalseString)> _
    <TypeConverter(GetType(BooleanEnum))> _
    Public Shadows Property [ReadOnly]() As BooleanEnum Implements SetReadOnlyInterFace.ReadOnly

        Get
            Return ReadOnlyPro
        End Get
        Set(ByVal value As BooleanEnum)
            ' The value is stored first and then applied; SetReadOnly chooses between the base
            ' ReadOnly and Enabled according to this control's type.
            ReadOnlyPro = value
            CreaterFunctions.SetReadOnly(Me, value)
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置一个值，指示每两项的连接符号
    ''' </summary>
    <Description("获取或设置一个值，指示每两项的连接符号")> _
    <PropertyOrder(35)> _
    <DefaultValue(","c)> _
    Public Shadows Property Separator() As Char

        Get

            ' The character used both to split the text when the drop-down opens and to join the
            ' checked items when it closes.
            Return SeparatorValue
        End Get
        Set(ByVal value As Char)

            SeparatorValue = value

        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    <DefaultValue(False)> _
     Public WriteOnly Property AllowEditValue() As Boolean

        Set(ByVal value As Boolean)
            ' The flag is kept locally and also passed on to the base control.
            Me.mAllowEdit = value
            MyBase.AllowEditValue = value
        End Set
    End Property

#End Region

#Region "包装自CheckedListBox的属性"

    ''' <summary>
    ''' 获取下拉列表的项集合
    ''' </summary>
    <Browsable(False)> _
    Public ReadOnly Property Items() As System.Windows.Forms.CheckedListBox.ObjectCollection
        Get
            ' Items, CheckedItems and the properties below read or write the inner list directly,
            ' so they work even when no drop-down is open.
            Return Me.CheckedListBox.Items
        End Get
    End Property

    ''' <summary>
    ''' 获取已选择的项
    ''' </summary>
    <Browsable(False)> _
    Public ReadOnly Property CheckedItems() As System.Windows.Forms.CheckedListBox.CheckedItemCollection
        Get
            Return Me.CheckedListBox.CheckedItems
        End Get
    End Property

    Public WriteOnly Property DisplayMember() As String
        Set(ByVal value As String)

            Me.CheckedListBox.DisplayMember = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置一个属性，用于获取或设置 ListControl 的实际值成员。 这是使用 DisplayMember 属性间接访问的。 ValueMember 属性用于检索实际的值。
    ''' </summary>
    Public WriteOnly Property ValueMember() As String
        Set(ByVal value As String)

            Me.CheckedListBox.ValueMember = value
        End Set
    End Property


    ''' <summary>
    ''' 获取或设置为下拉列表提供数据的数据源。 常见的数据源包括表、视图（单表、多表或虚拟）、数据集、一维数组或 IList 的任一实现（如 ArrayList）。
    ''' </summary>
    <Browsable(True)> _
    <LocalSorting()> _
     Public Overloads Property DataSource() As Object

        Get
            Return CheckedListBox.DataSource
        End Get
        Set(ByVal Value As Object)

            ' Binding the list replaces its items with the data source rows, and GetItemText then
            ' follows DisplayMember.
            CheckedListBox.DataSource = Value

        End Set
    End Property


    ''' <summary>
    ''' 获取或设置一个值，指示 ListBox 是否支持多列。
    ''' </summary>
    Public WriteOnly Property MultiColumn() As Boolean
        Set(ByVal value As Boolean)

            Me.CheckedListBox.MultiColumn = value
        End Set
    End Property

    ''' <summary>
    ''' 重新定义下拉列表列宽
    ''' </summary>
    Public WriteOnly Property ColumnWidth() As Integer
        Set(ByVal value As Integer)

            Me.CheckedListBox.ColumnWidth = value
        End Set
    End Property

    ''' <summary>
    ''' 设置下拉列表的宽度。
    ''' </summary>
    Public WriteOnly Property DropDownWidth() As Integer
        Set(ByVal value As Integer)

            ' A minimum width: at opening the drop-down is as wide as the largest of this control,
            ' this value and the form's own width.
            Me.mdropDownWidth = value
        End Set
    End Property

    ''' <summary>
    ''' 设置下拉列表高度。
    ''' </summary>
    Public WriteOnly Property DropDownHeight() As Integer
        Set(ByVal value As Integer)
            ' A minimum height; any non-zero value also switches off the MaxDropDownItems sizing.
            Me.mdropDownHeight = value
        End Set
    End Property
    ''' <summary>
    ''' 设置下拉列表最大可显示项数。
    ''' </summary>
    Public WriteOnly Property MaxDropDownItems() As Integer
        Set(ByVal value As Integer)
            ' Used only when DropDownHeight is 0 and the list is single-column; 0 or less leaves
            ' the form's own height.
            Me.mMaxDropDownItems = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置确定是否对 ItemCheck 事件中的每次鼠标单击来控制选择状态的值 
    ''' </summary>
    Public WriteOnly Property CheckOnClick() As Boolean
        Set(ByVal value As Boolean)

            ' Set to True in the constructor, so one click toggles an item.
            Me.CheckedListBox.CheckOnClick = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或者设置当前选中项的索引 
    ''' </summary>
    Public Overloads Property SelectedIndex() As Integer

        Get
            ' Selection is read and written on the inner list, apart from its checked states.
            Return CheckedListBox.SelectedIndex

        End Get
        Set(ByVal Value As Integer)
            CheckedListBox.SelectedIndex = Value

        End Set
    End Property

    ''' <summary>
    ''' 获取或者设置当前选中项 
    ''' </summary>
    Public Overloads Property SelectedItem() As Object

        Get
            Return CheckedListBox.SelectedItem

        End Get
        Set(ByVal Value As Object)
            CheckedListBox.SelectedItem = Value

        End Set
    End Property


    ''' <summary>
    ''' 获取或者设置指定成员的值 
    ''' </summary>
    Public Overloads Property SelectedValue() As Object

        Get
            Return CheckedListBox.SelectedValue

        End Get
        Set(ByVal Value As Object)
            CheckedListBox.SelectedValue = Value

        End Set
    End Property


    ''' <summary>
    ''' 获取或设置一个值，该值指示是否对将显示到控件中的文本应用筛选设置。 
    ''' </summary>
    Public WriteOnly Property FormattingEnabled() As Boolean
        Set(ByVal value As Boolean)

            Me.CheckedListBox.FormattingEnabled = value
        End Set
    End Property
#End Region

#Region "附加事件"


    ''' <summary>
    ''' 获取或设置值，表示选择的索引项目。
    ''' </summary>
    Public Shadows WriteOnly Property Value() As Object
        Set(ByVal value As Object)
            ' Write-only pass-through to the base Value.
            MyBase.Value = value
        End Set
    End Property
#End Region


    ''' <summary>
    ''' 按当前的 ReadOnly 重新设置只读状态
    ''' </summary>
    Public Sub SetReadOnlyProperty() Implements SetReadOnlyInterFace.SetReadOnlyProperty
        ' Reapplies the stored BooleanEnum; inside this class Me.ReadOnly refers to the shadowing
        ' property, not the base Boolean.
        CreaterFunctions.SetReadOnly(Me, Me.ReadOnly)
    End Sub

    ''' <summary>
    ''' 下拉时在 frmMultiValueEditor 中勾选文本中已有的项目; 关闭后文本是勾选的项目, 以 Separator 连接
    ''' </summary>
    Private Sub Me_DropDownOpened(ByVal sender As Object, ByVal e As EventArgs) Handles Me.DropDownOpened
        ' This tests the base Boolean ReadOnly that SetReadOnly can set, not the BooleanEnum; when
        ' it is set, no drop-down form is shown.
        If MyBase.ReadOnly Then Exit Sub
        ' Matching uses exact, case-sensitive equality on each split piece, so spaces count.
        ' Example: text "a, b" splits to "a" and " b", so item "b" stays unchecked; empty text
        ' gives one empty piece.
        Dim values As String() = Me.Text.Split(SeparatorValue)
        For i As Integer = 0 To CheckedListBox.Items.Count - 1
            CheckedListBox.SetItemChecked(i, values.Contains(CheckedListBox.GetItemText(CheckedListBox.Items(i))))
        Next
        MultiEditor = New frmMultiValueEditor
        MultiEditor.Location = PointToScreen(New Point(0, Height))
        ' Width is the largest of this control, DropDownWidth and the form's design width; height
        ' is the larger of DropDownHeight and the design height. Example: control 120,
        ' DropDownWidth 0, form 200 gives width 200.
        MultiEditor.Size = New Size(Math.Max(Math.Max(Me.Width, Me.mdropDownWidth), MultiEditor.Width), Math.Max(Me.mdropDownHeight, MultiEditor.Height))
        '本控件的列表放在下拉窗体自己的列表的位置; 单列显示时列表最多显示 MaxDropDownItems 项
        Dim own As CustomCheckedListBox = MultiEditor.CheckedListBox
        ' Grows the form by the gap between the wanted list height and the placeholder's height.
        ' Example: ItemHeight 16, 10 items, MaxDropDownItems 8, placeholder 100 gives 16*8+4-100 =
        ' 32 more pixels; with no items one row is still reserved.
        If Me.mMaxDropDownItems > 0 AndAlso Me.mdropDownHeight = 0 AndAlso Not CheckedListBox.MultiColumn Then MultiEditor.Height += CheckedListBox.ItemHeight * Math.Max(1, Math.Min(CheckedListBox.Items.Count, Me.mMaxDropDownItems)) + 4 - own.Height
        ' Copied after the height change, so the bounds include any resizing the placeholder's
        ' anchors applied.
        CheckedListBox.Bounds = own.Bounds
        CheckedListBox.Anchor = own.Anchor
        MultiEditor.Controls.Remove(own)
        ' The form's own list is removed and disposed, so only the borrowed list remains in the
        ' form.
        own.Dispose()
        MultiEditor.Controls.Add(CheckedListBox)
        ' Index 0 brings the borrowed list to the front of the form's z-order.
        MultiEditor.Controls.SetChildIndex(CheckedListBox, 0)
        ' The form's CheckedListBox member now points at the borrowed list, so form code works on
        ' the same items.
        MultiEditor.CheckedListBox = CheckedListBox
        AddHandler MultiEditor.FormClosed, AddressOf MultiEditor_FormClosed
        ' Shown modeless, owned by the form containing this control, and placed just below this
        ' control in screen coordinates.
        MultiEditor.Show(FindForm())
    End Sub

    ''' <summary>
    ''' 下拉窗体关闭时（取消除外）文本是勾选的项目; 列表回到本控件
    ''' </summary>
    Private Sub MultiEditor_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs)
        ' The sender is the editor that is closing, which may no longer be the one in MultiEditor
        ' if another has since opened.
        Dim editor As frmMultiValueEditor = CType(sender, frmMultiValueEditor)
        ' Removing the list before the modeless form is disposed keeps the shared list alive for
        ' the next opening.
        editor.Controls.Remove(CheckedListBox)
        ' Any result other than Cancel, including None, rewrites the text. Example: items "a" and
        ' "c" checked with separator ';' give "a;c".
        If editor.DialogResult <> DialogResult.Cancel Then
            Me.Text = String.Join(SeparatorValue, CheckedListBox.CheckedItems.Cast(Of Object).Select(Function(item) CheckedListBox.GetItemText(item)))
        End If
    End Sub

    ''' <summary>
    ''' 勾选状态改变时引发 ItemCheck 和 SelectedIndexChanged
    ''' </summary>
    Private Sub CheckedListBox_ItemCheck(ByVal sender As Object, ByVal e As ItemCheckEventArgs) Handles CheckedListBox.ItemCheck
        ' ItemCheck fires before the list updates its state, so CheckedItems does not yet show
        ' this change; the new state is taken from e.NewValue instead.
        RaiseEvent ItemCheck(Me, e)
        RaiseEvent SelectedIndexChanged(Me, New CheckedListBoxSelectEventArgs With {.NewState = e.NewValue, .Item = Me.CheckedListBox.Items(e.Index)})
    End Sub
End Class

''' <summary>
''' A label holding a value that callers can only read, with a ReadOnly setting that goes through
''' CreaterFunctions.
''' </summary>
<Description("数值标签")> _
Public Class CustomColorLabel
    Inherits Label

    Private ReadOnlyPro As BooleanEnum

    ''' <summary>
    ''' Hidden from the grid and write-only; SetReadOnly sets Enabled on a label, so TrueString
    ''' greys it out.
    ''' </summary>
    <Browsable(False)> _
     <DefaultValue(BooleanEnum.FalseString)> _
     <TypeConverter(GetType(BooleanEnum))> _
    Public WriteOnly Property [ReadOnly]() As BooleanEnum

        Set(ByVal value As BooleanEnum)
            ReadOnlyPro = value
            CreaterFunctions.SetReadOnly(Me, value)
        End Set
    End Property

    Private ValuePro As Object

    ''' <summary>
    ''' Read-only; it returns ValuePro.
    ''' </summary>
    Public ReadOnly Property Value() As Object
        Get
            Return ValuePro
        End Get
    End Property
End Class

''' <summary>
''' 表示下拉列表显示前景。
''' </summary>
<Description("下拉列表")> _
Public Class CustomComboBox
    Inherits C1DropDownControl
    Implements SetReadOnlyInterFace

#Region "控件内部属性变量"
    ''' <summary>
    ''' Backing fields; SelectedIndexValue holds SelectedIndex apart from the list's own selection.
    ''' </summary>
    Private ReadOnlyPro As BooleanEnum
    Private mAllowEdit As Boolean
    Private mdropDownWidth As Integer
    Private mdropDownHeight As Integer
    Private mMaxDropDownItems As Integer
    Private SelectedIndexValue As Integer
#End Region

    ''' <summary>
    ''' The list box taken from the frmListBox created in the constructor; the list stays a child of
    ''' that form.
    ''' </summary>
    Friend WithEvents ListBox As System.Windows.Forms.ListBox
    Dim MultiEditor As frmListBox
    Dim OldMap As String
    Private needdrop As Boolean

    Friend NeedResetAutoCompleteItems As Boolean

    ''' <summary>
    ''' The form is created once per control, so its list, with the items and bindings set through
    ''' this class, lasts as long as this control.
    ''' </summary>
    Public Sub New()
        MultiEditor = New frmListBox
        ListBox = MultiEditor.ListBox
    End Sub


#Region "附加属性"


    ''' <summary>
    ''' 获取或设置一个值，用於指示在程式或者表时不能編輯。
    ''' </summary>
    <Description("获取或设置一个值，指示控件是否可用。")> _
    <PropertyOrder(4)> _
     <DefaultValue(BooleanEnum.FalseString)> _
     <TypeConverter(GetType(BooleanEnum))> _
    Public Shadows Property [ReadOnly]() As BooleanEnum Implements SetReadOnlyInterFace.ReadOnly

        Get
            Return ReadOnlyPro
        End Get
        Set(ByVal value As BooleanEnum)
            ReadOnlyPro = value
            ' Stores the value and then applies it with SetReadOnly.
            CreaterFunctions.SetReadOnly(Me, value)
        End Set
    End Property

    <Browsable(False)> _
     <DefaultValue(False)> _
     Public WriteOnly Property AllowEditValue() As Boolean

        Set(ByVal value As Boolean)
            Me.mAllowEdit = value
            MyBase.AllowEditValue = value
        End Set
    End Property

#End Region

#Region "包装自listbox的属性"
    ''' <summary>
    ''' 获取下拉列表的项集合
    ''' </summary>
    <Browsable(False)> _
    Public ReadOnly Property Items() As System.Windows.Forms.ListBox.ObjectCollection
        Get
            ' Items and the properties below work on the form's list box, not on this control's
            ' text.
            Return Me.ListBox.Items
        End Get
    End Property

    Public WriteOnly Property DisplayMember() As String
        Set(ByVal value As String)

            Me.ListBox.DisplayMember = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置一个属性，用于获取或设置 ListControl 的实际值成员。 这是使用 DisplayMember 属性间接访问的。 ValueMember 属性用于检索实际的值。
    ''' </summary>
    Public WriteOnly Property ValueMember() As String
        Set(ByVal value As String)

            Me.ListBox.ValueMember = value
        End Set
    End Property


    ''' <summary>
    ''' 获取或设置为列表框提供数据的数据源。 
    ''' </summary>
    <Browsable(True)> _
    <LocalSorting()> _
        Public Overloads Property DataSource() As Object

        Get
            Return ListBox.DataSource
        End Get
        Set(ByVal Value As Object)

            ListBox.DataSource = Value

        End Set
    End Property


    ''' <summary>
    ''' 获取或设置一个值，指示 ListBox 是否支持多列。
    ''' </summary>
    Public WriteOnly Property MultiColumn() As Boolean
        Set(ByVal value As Boolean)

            Me.ListBox.MultiColumn = value
        End Set
    End Property

    ''' <summary>
    ''' 重新定义下拉列列宽
    ''' </summary>
    Public WriteOnly Property ColumnWidth() As Integer
        Set(ByVal value As Integer)

            Me.ListBox.ColumnWidth = value
        End Set
    End Property

    Public WriteOnly Property DropDownWidth() As Integer
        Set(ByVal value As Integer)
            ' Stored only; nothing in this class reads it.
            Me.mdropDownWidth = value
        End Set
    End Property

    ''' <summary>
    ''' 重新定义下拉列表高度
    ''' </summary>
    Public WriteOnly Property DropDownHeight() As Integer
        Set(ByVal value As Integer)
            Me.mdropDownHeight = value
        End Set
    End Property
    ''' <summary>
    ''' 重新定义下拉列表最大可显示项数
    ''' </summary>
    Public WriteOnly Property MaxDropDownItems() As Integer
        Set(ByVal value As Integer)
            Me.mMaxDropDownItems = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或者设置当前选中项的索引 
    ''' </summary>
    Public Overloads Property SelectedIndex() As Integer

        Get
            ' Unlike SelectedItem and SelectedValue, this index is kept in a field of this control
            ' and neither read from nor written to the list box.
            Return SelectedIndexValue
        End Get
        Set(ByVal Value As Integer)
            SelectedIndexValue = Value
        End Set
    End Property

    ''' <summary>
    ''' 获取或者设置当前选中项 
    ''' </summary>
    Public Overloads Property SelectedItem() As Object

        Get
            ' Reads and writes the list box's own selection.
            Return ListBox.SelectedItem

        End Get
        Set(ByVal Value As Object)
            ListBox.SelectedItem = Value

        End Set
    End Property


    ''' <summary>
    ''' 获取或者设置指定成员的值 
    ''' </summary>
    Public Overloads Property SelectedValue() As Object

        Get
            Return ListBox.SelectedValue

        End Get
        Set(ByVal Value As Object)
            ListBox.SelectedValue = Value

        End Set
    End Property


    ''' <summary>
    ''' 获取或设置一个值，该值指示是否对将显示到控件中的文本应用筛选设置。 
    ''' </summary>
    Public WriteOnly Property FormattingEnabled() As Boolean
        Set(ByVal value As Boolean)

            Me.ListBox.FormattingEnabled = value
        End Set
    End Property


#End Region

#Region "附加事件"

    ''' <summary>
    ''' 发生于选择项目发生变化的时候。
    ''' </summary>
    Public Event SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
    ''' <summary>
    ''' 用于发生于至少有一项文本需要重新绘制的时间。
    ''' </summary>
    Public Event Format(ByVal sender As Object, ByVal e As ListControlConvertEventArgs)

    ''' <summary>
    ''' 获取或设置值，表示选择的索引项目。
    ''' </summary>
    Public Shadows WriteOnly Property Value() As Object
        Set(ByVal value As Object)
            ' Write-only pass-through to the base Value.
            MyBase.Value = value
        End Set
    End Property
#End Region

#Region "内部事件"
    Private Sub mReadOnlyChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.ReadOnlyChanged
        ' Whenever the base Boolean ReadOnly changes, the stored BooleanEnum is applied again, so
        ' it wins over a direct change of the base value.
        CreaterFunctions.SetReadOnly(Me, Me.ReadOnly)
    End Sub
#End Region


    ''' <summary>
    ''' 按当前的 ReadOnly 重新设置只读状态
    ''' </summary>
    Public Sub SetReadOnlyProperty() Implements SetReadOnlyInterFace.SetReadOnlyProperty
        CreaterFunctions.SetReadOnly(Me, Me.ReadOnly)
    End Sub
End Class

''' <summary>
''' A panel holding one picture box, with a size mode that decides whether the picture fills the
''' panel or keeps its own size.
''' </summary>
<Description("图片")> _
Public Class CustomPictureBox
    Inherits Panel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox

    Public Sub New()
        ' AutoSize sizes the picture box to its image, so an image larger than the panel can be
        ' scrolled when the panel allows scrolling.
        PictureBox1 = New PictureBox With {.SizeMode = PictureBoxSizeMode.AutoSize}
        Controls.Add(PictureBox1)
    End Sub

    Public Property Image() As System.Drawing.Image
        Get
            Return PictureBox1.Image

        End Get
        Set(ByVal value As System.Drawing.Image)
            PictureBox1.Image = value

        End Set

    End Property

    ''' <summary>
    ''' The mode last set; the picture box settings are derived from it in the setter.
    ''' </summary>
    Dim SizeModePro As ImageSizeMode

    ''' <summary>
    ''' 图片的摆放模式
    ''' </summary>
    <Description("图片的摆放模式")> _
    <PropertyOrder(6)> _
    Public Property SizeMode() As ImageSizeMode

        Get

            Return SizeModePro
        End Get
        Set(ByVal value As ImageSizeMode)
            SizeModePro = value
            ' Normal shows the image at its own size, so the panel's scroll bars can reach the rest.
            PictureBox1.Dock = If(value = ImageSizeMode.Normal, DockStyle.None, DockStyle.Fill)
            ' Any mode other than Normal is mapped by member name. Example: ImageSizeMode.Zoom
            ' becomes PictureBoxSizeMode.Zoom; a name with no matching PictureBoxSizeMode member
            ' makes Enum.Parse throw ArgumentException.
            PictureBox1.SizeMode = If(value = ImageSizeMode.Normal, PictureBoxSizeMode.AutoSize, CType([Enum].Parse(GetType(PictureBoxSizeMode), value.ToString), PictureBoxSizeMode))

        End Set
    End Property

    Public Property ImageFile() As String
        Get
            Return ImageFilePro

        End Get
        Set(ByVal value As String)
            ' The path is stored even when loading fails; a missing file or a Nothing path clears
            ' the image, because File.Exists returns False for both.
            ImageFilePro = value
            ' The picture is read into memory, so the file is not kept open.
            Image = If(IO.File.Exists(value), System.Drawing.Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(value))), Nothing)
        End Set
    End Property

    Dim ImageFilePro As String

    Dim UserImagePro As Boolean

    Dim x As Integer

    Dim y As Integer

End Class

''' <summary>
''' A C1 date editor with a BooleanEnum ReadOnly and pass-through settings for its drop-down
''' calendar.
''' </summary>
<Description("日期控件")> _
Public Class CustomDateTimePicker
    Inherits C1DateEdit
    Implements SetReadOnlyInterFace

    Private ReadOnlyPro As BooleanEnum

    ''' <summary>
    ''' 获取或设置一个值，用於指示在程式或者表时不能編輯。
    ''' </summary>
    <Description("获取或设置一个值，指示控件是否可读。")> _
    <PropertyOrder(4)> _
     <DefaultValue(BooleanEnum.FalseString)> _
     <TypeConverter(GetType(BooleanEnum))> _
    Public Shadows Property [ReadOnly]() As BooleanEnum Implements SetReadOnlyInterFace.ReadOnly

        Get
            Return ReadOnlyPro
        End Get
        Set(ByVal value As BooleanEnum)
            ReadOnlyPro = value
            ' Stores the value, then applies it through SetReadOnly.
            CreaterFunctions.SetReadOnly(Me, value)
        End Set
    End Property

    <Description("获取或设置一个值，控制控件的文字的显示")> _
    <DefaultValue(False)> _
    <PropertyOrder(11)> _
     Public WriteOnly Property ShowWeekNumbers() As Boolean

        Set(ByVal Value As Boolean)
            ' Passed straight to the drop-down calendar; nothing is stored here.
            Me.Calendar.ShowWeekNumbers = Value
        End Set
    End Property


    ''' <summary>
    ''' 获取或设置一个值，指示控件中
    ''' </summary>
    <Description("获取或设置一个值，指示控件中")> _
    <DefaultValue(GetType(Size), "2,1")> _
    <PropertyOrder(12)> _
     Public WriteOnly Property CalendarDimensions() As Size

        Set(ByVal Value As System.Drawing.Size)
            ' Passed to the calendar; the DefaultValue of "2,1" is a designer hint and is not
            ' applied by this class.
            Me.Calendar.CalendarDimensions = Value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置值，表示显示的年月日时分秒。
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
    Public Shadows WriteOnly Property Value() As Object
        Set(ByVal value As Object)
            MyBase.Value = value
        End Set
    End Property

    Private Sub mDropDownClosed(ByVal sender As Object, ByVal e As DropDownClosedEventArgs) Handles Me.DropDownClosed
        ' Updates Value from the current text each time the calendar closes, for whatever reason
        ' it closed.
        Me.UpdateValueWithCurrentText()
    End Sub

    Dim MaskStringPro As String

    ''' <summary>
    ''' 设置Mask属性的模式
    ''' </summary>
    Friend WriteOnly Property MaskString() As String
        Set(ByVal value As String)
            ' Stored only; nothing in this class reads it.
            MaskStringPro = value
        End Set
    End Property

    Public Sub SetReadOnlyProperty() Implements SetReadOnlyInterFace.SetReadOnlyProperty
        CreaterFunctions.SetReadOnly(Me, Me.ReadOnly)
    End Sub

    Dim DateTimeFormatPro As DateTimeFormatEnum

    ''' <summary>
    ''' Read-only; it returns DateTimeFormatPro.
    ''' </summary>
    Public ReadOnly Property DateTimeFormat() As DateTimeFormatEnum

        Get
            Return DateTimeFormatPro
        End Get
    End Property
End Class

''' <summary>
''' HideModuleName lets code call SetReadOnly and the nested classes without naming the module.
''' </summary>
<Global.Microsoft.VisualBasic.HideModuleName()> _
Public Module CreaterFunctions

    ''' <summary>
    ''' 设置控件是否只读: TrueString 只读, FalseString 和 Default 可编辑。
    ''' 输入框设 ReadOnly, 其它控件设 Enabled。
    ''' </summary>
    Public Sub SetReadOnly(ByVal ctl As Control, ByVal value As BooleanEnum)
        ' Only TrueString counts as read-only; every other value makes the control editable.
        Dim isReadOnly As Boolean = (value = BooleanEnum.TrueString)
        ' The C1TextBox test comes first, so a control of that type takes this branch whatever
        ' else it derives from.
        If TypeOf ctl Is C1TextBox Then
            CType(ctl, C1TextBox).ReadOnly = isReadOnly
        ElseIf TypeOf ctl Is TextBoxBase Then
            CType(ctl, TextBoxBase).ReadOnly = isReadOnly
        Else
            ' Disabling also greys the control and blocks input to its children, unlike the
            ' text-box branches, which still allow selecting and copying text.
            ctl.Enabled = Not isReadOnly
        End If
    End Sub

    ''' <summary>
    ''' Write-only settings that describe a data table binding: connection, select text, binding
    ''' field, related table, copy flag and table type.
    ''' </summary>
    Friend Class BindingTable
        Dim ConnectionPro As String
        Dim SelectStringPro As String
        Dim BindingFieldPro As String
        Dim RelationTablePro As String
        Dim IsCopyPro As Boolean
        Dim TypePro As TableTypeEnum
        Public WriteOnly Property Connection() As String
            Set(ByVal Value As String)
                ConnectionPro = Value
            End Set
        End Property

        Public WriteOnly Property SelectString() As String
            Set(ByVal Value As String)
                SelectStringPro = Value
            End Set
        End Property

        Public WriteOnly Property BindingField() As String
            Set(ByVal Value As String)
                BindingFieldPro = Value
            End Set
        End Property

        Public WriteOnly Property RelationTable() As String
            Set(ByVal Value As String)
                RelationTablePro = Value
            End Set
        End Property

        Public WriteOnly Property IsCopy() As Boolean
            Set(ByVal Value As Boolean)
                IsCopyPro = Value
            End Set
        End Property

        Public WriteOnly Property TableType() As TableTypeEnum
            Set(ByVal Value As TableTypeEnum)
                TypePro = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Holds one binding field name, set through a write-only property.
    ''' </summary>
    Friend Class BindindField
        Dim BindingFieldPro As String

        Public Sub New()
        End Sub

        Public WriteOnly Property BindingField() As String
            Set(ByVal Value As String)
                BindingFieldPro = Value
            End Set
        End Property

    End Class

End Module

''' <summary>
''' A list box whose Value is its SelectedValue and whose ReadOnly setting goes through
''' CreaterFunctions.
''' </summary>
<Description("下拉列表显示前景。")> _
Public Class CustomListBox
    Inherits Windows.Forms.ListBox

    Private ReadOnlyPro As BooleanEnum
    ''' <summary>
    ''' 获取或设置值，表示选择的索引项目。
    ''' </summary>
    Public Shadows Property Value() As Object
        Get
            ' With no ValueMember, SelectedValue is the selected item itself; setting it without a
            ' ValueMember makes the list control throw.
            Return Me.SelectedValue
        End Get
        Set(ByVal value As Object)
            Me.SelectedValue = value
        End Set
    End Property
    ''' <summary>
    ''' 获取或设置一个值，用於指示在程式或者表时不能編輯。
    ''' </summary>
    <DefaultValue(BooleanEnum.FalseString)> _
     <TypeConverter(GetType(BooleanEnum))> _
     Public WriteOnly Property [ReadOnly]() As BooleanEnum

        Set(ByVal value As BooleanEnum)
            ReadOnlyPro = value
            ' SetReadOnly disables the list box for TrueString, because it is neither a C1TextBox
            ' nor a TextBoxBase.
            CreaterFunctions.SetReadOnly(Me, value)

        End Set
    End Property
End Class

<Description("单选框")> _
Partial Public Class CustomRadioButton
    Inherits RadioButton
    Implements SetReadOnlyInterFace

    ''' <summary>
    ''' Backing field for the shadowing ReadOnly property.
    ''' </summary>
    Private ReadOnlyPro As BooleanEnum

    ''' <summary>
    ''' Despite its name, this handles CheckedChanged and reapplies the read-only state after every
    ''' change of selection.
    ''' </summary>
    Private Sub mReadOnlyChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.CheckedChanged
        SetReadOnly()
    End Sub

    Public Shadows Property [ReadOnly]() As BooleanEnum Implements SetReadOnlyInterFace.ReadOnly
        Get
            Return ReadOnlyPro
        End Get
        Set(ByVal value As BooleanEnum)
            ReadOnlyPro = value
            ' Unlike CustomCheckBox, the setter applies the state at once.
            SetReadOnly()
        End Set
    End Property


    ''' <summary>
    ''' Converts with CBool in the same way as CustomCheckBox.Checked: Nothing gives False, and text
    ''' that cannot be converted throws.
    ''' </summary>
    Public Shadows Property Checked() As Object
        Get
            Return MyBase.Checked
        End Get
        Set(value As Object)
            MyBase.Checked = CBool(value)
        End Set
    End Property

    Public Sub SetReadOnlyProperty() Implements SetReadOnlyInterFace.SetReadOnlyProperty
        SetReadOnly()
    End Sub

    ''' <summary>
    ''' 只读时用户不能点选改变选中状态
    ''' </summary>
    Private Sub SetReadOnly()
        ' AutoCheck off stops a click from selecting this button; only TrueString turns it off.
        Me.AutoCheck = (ReadOnlyPro <> BooleanEnum.TrueString)
    End Sub
End Class

''' <summary>
''' A C1 numeric editor with a BooleanEnum ReadOnly applied through CreaterFunctions.
''' </summary>
Public Class CustomNumericComboBox
    Inherits C1NumericEdit
    Implements SetReadOnlyInterFace

    Private ReadOnlyPro As BooleanEnum

    ''' <summary>
    ''' Reapplies the stored BooleanEnum whenever the base ReadOnly changes, so the stored value
    ''' decides the final state.
    ''' </summary>
    Private Sub mReadOnlyChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.ReadOnlyChanged
        CreaterFunctions.SetReadOnly(Me, Me.ReadOnly)
    End Sub

    Public Shadows Property [ReadOnly]() As BooleanEnum Implements SetReadOnlyInterFace.ReadOnly
        Get
            Return ReadOnlyPro
        End Get
        Set(ByVal value As BooleanEnum)
            ReadOnlyPro = value
            ' Stores the value, then applies it.
            CreaterFunctions.SetReadOnly(Me, value)
        End Set
    End Property

    Public Shadows WriteOnly Property Value() As Object
        Set(ByVal value As Object)
            ' Write-only pass-through to the base Value.
            MyBase.Value = value
        End Set
    End Property

    Public Sub SetReadOnlyProperty() Implements SetReadOnlyInterFace.SetReadOnlyProperty
        CreaterFunctions.SetReadOnly(Me, Me.ReadOnly)
    End Sub

End Class


''' <summary>
''' A progress bar whose Value accepts any value CInt can convert.
''' </summary>
Public Class CustomProgressBar
    Inherits ProgressBar
    Private ValuePro As Object

    Public Sub New()
    End Sub

    Public Shadows Property Value() As Object
        Get
            Return MyBase.Value
        End Get
        Set(ByVal value As Object)
            ' CInt rounds halves to even: 2.5 becomes 2 and 3.5 becomes 4; a result outside
            ' Minimum to Maximum makes the base setter throw ArgumentException.
            MyBase.Value = CInt(value)
        End Set
    End Property
End Class

''' <summary>
''' A track bar whose Value accepts any value CInt can convert.
''' </summary>
Public Class CustomTrackBar
    Inherits TrackBar
    Private ValuePro As Object

    Public Sub New()
    End Sub

    Public Shadows Property Value() As Object
        Get
            Return MyBase.Value
        End Get
        Set(ByVal value As Object)
            ' Same conversion as CustomProgressBar: rounding halves to even, and ArgumentException
            ' from the base when the result is out of range.
            MyBase.Value = CInt(value)
        End Set
    End Property
End Class

Partial Public Class CustomDrawer
    Inherits UserControl

    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The bitmap last given to BMP.
    ''' </summary>
    Dim bmpPro As System.Drawing.Bitmap

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Write-only; it stores the bitmap and does not repaint the control.
    ''' </summary>
    Public WriteOnly Property BMP() As System.Drawing.Bitmap
        Set(ByVal Value As System.Drawing.Bitmap)
            bmpPro = Value
        End Set
    End Property
End Class

Partial Public Class frmInsertControl
    Inherits System.Windows.Forms.Form

#Region " Windows 窗体设计器生成的代码 "

    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Designer-created choices for the control type, label, colon and caption, and the OK and
    ''' Cancel buttons.
    ''' </summary>
    Friend WithEvents rdoTextBox As System.Windows.Forms.RadioButton
    Friend WithEvents rdoDateTimePicker As System.Windows.Forms.RadioButton
    Friend WithEvents rdoNumericComboBox As System.Windows.Forms.RadioButton
    Friend WithEvents rdoCheckBox As System.Windows.Forms.RadioButton
    Friend WithEvents WithLabel As System.Windows.Forms.CheckBox
    Friend WithEvents WithColon As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents rdoComboBox As System.Windows.Forms.RadioButton
    Friend WithEvents WithCaption As System.Windows.Forms.CheckBox
#End Region

    ''' <summary>
    ''' Shared, so the last colon choice and whether any dialog closed with OK survive from one
    ''' instance to the next for the life of the program.
    ''' </summary>
    Private Shared Colon As Boolean
    Private Shared First As Boolean

    ''' <summary>
    ''' 选择的控件类型
    ''' </summary>
    Friend ReadOnly Property ControlType() As ControlTypeEnum
        Get
            ' The first checked choice in this order wins; when none of these is checked the
            ' result is TextBox.
            If rdoDateTimePicker.Checked Then Return ControlTypeEnum.DateTimePicker
            If rdoNumericComboBox.Checked Then Return ControlTypeEnum.NumericComboBox
            If rdoCheckBox.Checked Then Return ControlTypeEnum.CheckBox
            If rdoComboBox.Checked Then Return ControlTypeEnum.ComboBox
            Return ControlTypeEnum.TextBox
        End Get
    End Property

    ''' <summary>
    ''' 上次选择的标签和冒号在下次打开时仍然有效
    ''' </summary>
    Private Sub frmInsertControl_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ' Only the colon choice is restored, and only after some earlier instance has closed with
        ' OK.
        If First Then WithColon.Checked = Colon
    End Sub

    Private Sub WithLabel_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles WithLabel.CheckedChanged
        ' Colon and caption options make sense only with a label, so they are disabled while
        ' WithLabel is unchecked.
        WithColon.Enabled = WithLabel.Checked
        WithCaption.Enabled = WithLabel.Checked
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        ' Remembers the colon choice for the next instance before closing with OK.
        Colon = WithColon.Checked
        First = True
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button2.Click
        ' Closing with Cancel leaves the remembered choice unchanged.
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
End Class

''' <summary>
''' Undo record for adding one control holder; undoing takes the holder out of its container and out
''' of the form's control list.
''' </summary>
Public Class AddControlInfo
    Implements IUndoBase
    Dim ControlHolderPro As ControlHolder

    Public Sub New(ByVal mControlHolder As ControlHolder)
        Me.ControlHolderPro = mControlHolder
    End Sub

    Friend ReadOnly Property Holder() As ControlHolder
        Get
            Return ControlHolderPro
        End Get
    End Property

    ''' <summary>
    ''' 撤消添加: 控件宿主从容器和窗口的控件表中移去
    ''' </summary>
    Public Sub Undo() Implements IUndoBase.Undo
        ' The form is taken from the holder's TableLayout, which holds the frmChild that lists it.
        Dim form As frmChild = Me.ControlHolderPro.TableLayout
        ' The holder must still have a parent; removal sets Parent to Nothing, so a second Undo on
        ' the same record would fail here.
        Me.ControlHolderPro.Parent.Controls.Remove(Me.ControlHolderPro)
        form.ListContols.Remove(Me.ControlHolderPro)
    End Sub

End Class
