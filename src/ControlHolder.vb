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
            Return TryCast(Me.FindForm(), frmChild)
        End Get
    End Property

    ''' <summary>
    ''' 宿主所在窗口的设计模型
    ''' </summary>
    <Browsable(False)> _
    Public ReadOnly Property Form() As FormModel
        Get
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
    Public Property OOl0l0O01() As Boolean

    ''' <summary>
    ''' 嵌套的分区控件的分隔位置
    ''' </summary>
    Public WriteOnly Property SplitPosition() As Integer
        Set(ByVal value As Integer)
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
        Me.Bounds = New Rectangle(Me.Left + _ChildControl.Left, Me.Top + _ChildControl.Top, _ChildControl.Width, _ChildControl.Height)
        _ChildControl.Location = Point.Empty
    End Sub

    ''' <summary>
    ''' 属性值改变后, 把新值写入控件的设置行
    ''' </summary>
    Public Sub OnPropertyValueChanged(ByVal propertyName As String, ByVal newValue As Object, ByVal oldValue As Object)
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
    Private SplitterInfo As SplitterMovingInfo
    Private LabelEditInfo As TreeNodeLabelEditInfo
    Private LastMouseLocation As Point

    ''' <summary>
    ''' Focus given to the holder goes to the FocusLabel text box, so keyboard input lands in that
    ''' box and not the UserControl.
    ''' </summary>
    Private Sub ControlHolder_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        FocusLabel.Focus()
    End Sub

End Class
