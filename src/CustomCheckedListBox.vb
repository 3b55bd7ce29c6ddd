' A CheckedListBox subclass that adds a write-only ReadOnly flag of type BooleanEnum and the
' Separator, Value and SelectedValue2 auto-properties; the class itself never reads any of them.
Option Compare Text

Public Class CustomCheckedListBox
    Inherits System.Windows.Forms.CheckedListBox

    Dim _ReadOnly As BooleanEnum
    Dim OldValue As String
    Dim CheckedValues As List(Of String)

    Public WriteOnly Property [ReadOnly]() As BooleanEnum
        Set(ByVal value As BooleanEnum)
            _ReadOnly = value
        End Set
    End Property

    Public Property Separator() As String

    Public Property Value() As String

    Public Property SelectedValue2() As Object

End Class
