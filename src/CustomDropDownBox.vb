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
    ''' Shadows hides the base Value for code typed as this class, so reading Value through it
    ''' does not compile, while code holding a C1DropDownControl reference still reaches the
    ''' base property.
    ''' </summary>
    Public Shadows WriteOnly Property Value() As Object
        Set(ByVal value As Object)
            MyBase.Value = value
        End Set
    End Property

    ''' <summary>
    ''' Setting ReadOnly has no side effect of its own; it takes hold only through this call.
    ''' </summary>
    Public Sub SetReadOnlyProperty() Implements SetReadOnlyInterFace.SetReadOnlyProperty
        CreaterFunctions.SetReadOnly(Me, [ReadOnly])
    End Sub

    Friend ReadOnly Property DropFormName() As String
        Get
            Return _DropFormName
        End Get
    End Property
End Class
