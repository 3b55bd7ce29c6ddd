' A drop-down box built on the C1 input control that, when its button is pressed, shows another
' form of the program as its drop-down. The form is looked up by the name held in DropFormName,
' and nothing opens while the box is read-only. Read-only state is applied through the shared
' SetReadOnlyInterFace contract, and the edit and auto-close flags are only accepted, never read
' back.
Option Compare Text
Imports System.Windows.Forms
Imports C1.Win.C1Input

Public Class CustomDropDownBox
    Inherits C1DropDownControl
    Implements SetReadOnlyInterFace

    Dim _ReadOnlyState As BooleanEnum
    Dim _AllowEdit As Boolean
    Dim _AutoClose As Boolean
    Dim _DropFormName As String

    Public Property [ReadOnly]() As BooleanEnum Implements SetReadOnlyInterFace.[ReadOnly]

    Public WriteOnly Property AllowEditValue() As Boolean
        Set(ByVal value As Boolean)
            _AllowEdit = value
        End Set
    End Property

    Public WriteOnly Property AutoClose() As Boolean
        Set(ByVal value As Boolean)
            _AutoClose = value
        End Set
    End Property

    ''' <summary>
    ''' Shadows hides the base Value from callers holding a CustomDropDownBox, so through this type
    ''' it can only be assigned, but each assignment still lands in the base control.
    ''' </summary>
    Public Shadows WriteOnly Property Value() As Object
        Set(ByVal value As Object)
            MyBase.Value = value
        End Set
    End Property

    Public Sub SetReadOnlyProperty() Implements SetReadOnlyInterFace.SetReadOnlyProperty
        CreaterFunctions.SetReadOnly(Me, [ReadOnly])
    End Sub

    Friend Property DropFormName() As String
        Get
            Return _DropFormName
        End Get
        Set(ByVal value As String)
            _DropFormName = value
        End Set
    End Property

    ''' <summary>
    ''' 下拉按钮打开下拉窗口（名为 DropFormName 的窗口）, 在本框下面; 只读时不打开
    ''' </summary>
    Private Sub Me_DropDownOpened(ByVal sender As Object, ByVal e As EventArgs) Handles Me.DropDownOpened
        If [ReadOnly] = BooleanEnum.TrueString OrElse String.IsNullOrEmpty(_DropFormName) Then Exit Sub
        Dim f As WinForm.Form = GlobalProperties.Forms(_DropFormName)
        If f IsNot Nothing Then f.DropDown(Me)
    End Sub
End Class
