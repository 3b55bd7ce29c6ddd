''' <summary>
''' Extends CustomTextBox, holding a binding, a table reference and a read-only DataColumn property.
''' </summary>
Public Class MemoEditBox
    Inherits CustomTextBox

    Friend BuildIn As Boolean

    Private WithEvents bd As Binding

    Private mTable As Table

    Friend ReadOnly Property DataColumn As DataCol


End Class
