' A drop-down control whose text is a list of item texts joined by Separator. The constructor
' creates a frmMultiValueEditor and keeps its CheckedListBox, so Items, DataSource, DisplayMember
' and the other list properties act on the list inside that form. When the control drops down, the
' text is split and every item whose display text appears in it is checked. The form is then shown
' modally under the control, and on OK the text is rebuilt from the checked items.
Option Compare Text

Imports C1.Win.C1Input
Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.Drawing

Public Class BuildInCheckedComboBox
    Inherits C1DropDownControl

    Private OldText As String

    ''' <summary>
    ''' EditorForm must be created before CheckedListBox is taken from it; every forwarding property
    ''' below dereferences CheckedListBox, so it relies on this assignment.
    ''' </summary>
    Public Sub New()
        Separator = ","
        EditorForm = New frmMultiValueEditor
        CheckedListBox = EditorForm.CheckedListBox
    End Sub

    Dim _AllowEditValue As Boolean
    Public WriteOnly Property AllowEditValue() As Boolean
        Set(ByVal value As Boolean)
            _AllowEditValue = value
        End Set
    End Property


    ''' <summary>
    ''' 获取CheckedListBox的项集合
    ''' </summary>
    Public ReadOnly Property Items() As System.Windows.Forms.CheckedListBox.ObjectCollection
        Get
            Return CheckedListBox.Items
        End Get
    End Property

    ''' <summary>
    ''' 显示成员
    ''' </summary>
    Public WriteOnly Property DisplayMember() As String
        Set(ByVal value As String)
            CheckedListBox.DisplayMember = value
        End Set
    End Property

    ''' <summary>
    ''' 值成员
    ''' </summary>
    Public WriteOnly Property ValueMember() As String
        Set(ByVal value As String)
            CheckedListBox.ValueMember = value
        End Set
    End Property


    ''' <summary>
    ''' Used both to split the text when dropping down and to join checked items afterwards;
    ''' defaults to "," from the constructor.
    ''' </summary>
    Public Property Separator() As String


    ''' <summary>
    ''' 数据源
    ''' </summary>
    Public Property DataSource() As Object
        Get
            Return CheckedListBox.DataSource
        End Get
        Set(ByVal value As Object)
            CheckedListBox.DataSource = value
        End Set
    End Property


    ''' <summary>
    ''' 是否多列
    ''' </summary>
    Public WriteOnly Property MultiColumn() As Boolean
        Set(ByVal value As Boolean)
            CheckedListBox.MultiColumn = value
        End Set
    End Property

    ''' <summary>
    ''' 列宽
    ''' </summary>
    Public WriteOnly Property ColumnWidth() As Integer
        Set(ByVal value As Integer)
            CheckedListBox.ColumnWidth = value
        End Set
    End Property

    ''' <summary>
    ''' Minimum width of the editor form: with the control 120 wide and this at 200 the form is 200
    ''' wide, while 0 leaves it at the control's width.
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
    ''' Combined with Math.Max against the form's current height, so it can only enlarge the form; 0
    ''' keeps the form's own height.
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

#Region " Component Designer generated code "

    ''' <summary>
    ''' The same list instance that lives inside EditorForm, not a separate copy owned by this
    ''' control.
    ''' </summary>
    Private WithEvents CheckedListBox As CustomCheckedListBox

#End Region


    Dim EditorForm As frmMultiValueEditor

    ''' <summary>
    ''' Shadows the base Value as write-only; assignments pass straight to the base class.
    ''' </summary>
    Public Shadows WriteOnly Property Value() As Object
        Set(ByVal value As Object)
            MyBase.Value = value
        End Set
    End Property

    ''' <summary>
    ''' 下拉时在 frmMultiValueEditor 中勾选文本中已有的项目; 确定后文本是勾选的项目, 以 Separator 连接
    ''' </summary>
    Private Sub Me_DropDownOpened(ByVal sender As Object, ByVal e As EventArgs) Handles Me.DropDownOpened
        ' A read-only control never shows the editor, so its text cannot change here.
        If MyBase.ReadOnly Then Exit Sub
        ' StringSplitOptions.None keeps empty parts: "A,,C" gives "A", "", "C", and empty text
        ' gives a single empty entry.
        Dim values As String() = Me.Text.Split(New String() {Separator}, StringSplitOptions.None)
        For i As Integer = 0 To CheckedListBox.Items.Count - 1
            ' Each item is checked only if its display text equals one of the split parts as a
            ' whole; parts matching no item are ignored and disappear from the text after OK.
            CheckedListBox.SetItemChecked(i, values.Contains(CheckedListBox.GetItemText(CheckedListBox.Items(i))))
        Next
        ' Places the form's top-left corner directly below the control, converted to screen
        ' coordinates.
        EditorForm.Location = PointToScreen(New Point(0, Height))
        EditorForm.Size = New Size(Math.Max(Me.Width, _DropDownWidth), Math.Max(_DropDownHeight, EditorForm.Height))
        ' Cancelling or closing the dialog any other way leaves the text untouched.
        If EditorForm.ShowDialog(FindForm()) = DialogResult.OK Then
            ' Joins in list order, not in the order typed: with "C,A" in the text and OK pressed,
            ' the text becomes "A,C".
            Me.Text = String.Join(Separator, CheckedListBox.CheckedItems.Cast(Of Object).Select(Function(item) CheckedListBox.GetItemText(item)))
        End If
    End Sub

End Class
