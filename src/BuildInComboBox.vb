' A single-choice drop-down control that edits its text through a modal frmListBox. The
' constructor creates the form and keeps its ListBox, and the list-related properties forward to
' that ListBox. When the control drops down, the item whose text exactly matches the current text
' is selected. After OK with a selection, the text becomes that item's display text and its index
' is remembered.
Option Compare Text

Imports C1.Win.C1Input
Imports System.Windows.Forms
Imports System.ComponentModel

Public Class BuildInComboBox
    Inherits C1DropDownControl

    ''' <summary>
    ''' The form must exist before its ListBox is taken; all forwarding properties depend on ListBox
    ''' being set here.
    ''' </summary>
    Public Sub New()
        EditorForm = New frmListBox
        ListBox = EditorForm.ListBox
    End Sub

    Dim _AllowEditValue As Boolean
    Public WriteOnly Property AllowEditValue() As Boolean
        Set(ByVal value As Boolean)
            _AllowEditValue = value
        End Set
    End Property


    ''' <summary>
    ''' 获取ListBox的项集合
    ''' </summary>
    Public ReadOnly Property Items() As System.Windows.Forms.ListBox.ObjectCollection
        Get
            Return ListBox.Items
        End Get
    End Property

    ''' <summary>
    ''' 显示成员
    ''' </summary>
    Public WriteOnly Property DisplayMember() As String
        Set(ByVal value As String)
            ListBox.DisplayMember = value
        End Set
    End Property

    ''' <summary>
    ''' 值成员
    ''' </summary>
    Public WriteOnly Property ValueMember() As String
        Set(ByVal value As String)
            ListBox.ValueMember = value
        End Set
    End Property

    ''' <summary>
    ''' 数据源
    ''' </summary>
    Public Property DataSource() As Object
        Get
            Return ListBox.DataSource
        End Get
        Set(ByVal value As Object)
            ListBox.DataSource = value
        End Set
    End Property

    ''' <summary>
    ''' 是否多列
    ''' </summary>
    Public WriteOnly Property MultiColumn() As Boolean
        Set(ByVal value As Boolean)
            ListBox.MultiColumn = value
        End Set
    End Property

    ''' <summary>
    ''' 列宽
    ''' </summary>
    Public WriteOnly Property ColumnWidth() As Integer
        Set(ByVal value As Integer)
            ListBox.ColumnWidth = value
        End Set
    End Property

    ''' <summary>
    ''' Minimum form width: with a control 150 wide and this at 100, the form stays 150 wide.
    ''' </summary>
    Dim _DropDownWidth As Integer
    ''' <summary>
    ''' 下拉框宽度
    ''' </summary>
    Public WriteOnly Property DropDownWidth() As Integer
        Set(ByVal value As Integer)
            _DropDownWidth = value
        End Set
    End Property

    ''' <summary>
    ''' Unlike the checked variant, a positive value replaces the form height outright and can
    ''' shrink it; 0 or less keeps the form's height.
    ''' </summary>
    Dim _DropDownHeight As Integer
    ''' <summary>
    ''' 下拉高度
    ''' </summary>
    Public WriteOnly Property DropDownHeight() As Integer
        Set(ByVal value As Integer)
            _DropDownHeight = value
        End Set
    End Property

    Dim _MaxDropDownItems As Integer
    ''' <summary>
    ''' 可显示的最大项数
    ''' </summary>
    Public WriteOnly Property MaxDropDownItems() As Integer
        Set(ByVal value As Integer)
            _MaxDropDownItems = value
        End Set
    End Property

    ''' <summary>
    ''' Updated only after a confirmed selection in the drop-down.
    ''' </summary>
    Dim LastSelectedIndex As Integer

    ''' <summary>
    ''' 获取或设置选定项的位置
    ''' </summary>
    Public WriteOnly Property SelectedIndex() As Integer
        Set(ByVal value As Integer)
            ' Writes the ListBox directly, but the next drop-down reselects from the current text
            ' and overrides this value.
            ListBox.SelectedIndex = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置选定项
    ''' </summary>
    Public Property SelectedItem() As Object


    ''' <summary>
    ''' 获取或设置选定项的值
    ''' </summary>
    Public Property SelectedValue() As Object


    ''' <summary>
    ''' 用于设置ListBox属性
    ''' </summary>
    Public WriteOnly Property FormattingEnabled() As Boolean
        Set(ByVal value As Boolean)
            ListBox.FormattingEnabled = value
        End Set
    End Property


    Private OldText As String

    Dim DropDownEnabled As Boolean


    Dim EditorForm As frmListBox

    ''' <summary>
    ''' The ListBox belonging to EditorForm, shared with it rather than owned separately.
    ''' </summary>
    Private WithEvents ListBox As ListBox

    ''' <summary>
    ''' Write-only shadow of the base Value; assignments go to the base class.
    ''' </summary>
    Public Shadows WriteOnly Property Value() As Object
        Set(ByVal value As Object)
            MyBase.Value = value
        End Set
    End Property

    ''' <summary>
    ''' 下拉时在 frmListBox 中选定文本中的那一项; 选定一项后文本是它
    ''' </summary>
    Private Sub Me_DropDownOpened(ByVal sender As Object, ByVal e As EventArgs) Handles Me.DropDownOpened
        ' Read-only controls never open the list.
        If MyBase.ReadOnly Then Exit Sub
        ' FindStringExact is case-insensitive, so text "abc" selects an item "ABC". When nothing
        ' matches it returns -1, which clears the selection.
        ListBox.SelectedIndex = ListBox.FindStringExact(Me.Text)
        ' Puts the form directly below the control in screen coordinates.
        EditorForm.Location = PointToScreen(New System.Drawing.Point(0, Height))
        ' Width 150 with DropDownWidth 200 gives 200; DropDownHeight 0 keeps the form's existing
        ' height.
        EditorForm.Size = New System.Drawing.Size(Math.Max(Me.Width, _DropDownWidth), If(_DropDownHeight > 0, _DropDownHeight, EditorForm.Height))
        ' OK with nothing selected changes nothing, so the text is never set from a missing item.
        If EditorForm.ShowDialog(FindForm()) = DialogResult.OK AndAlso ListBox.SelectedIndex >= 0 Then
            LastSelectedIndex = ListBox.SelectedIndex
            ' GetItemText respects DisplayMember, so bound items show their display field rather
            ' than the object's ToString.
            Me.Text = ListBox.GetItemText(ListBox.SelectedItem)
        End If
    End Sub
End Class
