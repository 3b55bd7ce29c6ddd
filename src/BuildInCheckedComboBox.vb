Option Compare Text

Imports C1.Win.C1Input
Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.Drawing

''' <summary>
''' Drop-down input whose list is a CustomCheckedListBox, so several items can be checked at once.
''' </summary>
Public Class BuildInCheckedComboBox
    Inherits C1DropDownControl

    Private OldText As String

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

    ''' <summary>
    ''' 显示成员
    ''' </summary>
    Public WriteOnly Property DisplayMember() As String
        Set(ByVal value As String)
            ' Forwarded to the inner CheckedListBox. This control keeps no copy of the value.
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


    Public Property Separator() As String


    ''' <summary>
    ''' 数据源
    ''' </summary>
    Public Property DataSource() As Object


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
    ''' Only stored in a field here. This setter does not resize the drop-down.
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

    Private WithEvents CheckedListBox As CustomCheckedListBox

#End Region


    Dim EditorForm As frmMultiValueEditor

    ''' <summary>
    ''' Shadows the C1 Value, so it is write-only on this type. Code holding a C1DropDownControl
    ''' reference still reaches the base Value.
    ''' </summary>
    Public Shadows WriteOnly Property Value() As Object
        Set(ByVal value As Object)
            MyBase.Value = value
        End Set
    End Property

End Class
