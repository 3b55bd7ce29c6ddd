' Declares a class holding an owner table, a key, an integer and a point.
Option Compare Text
Public Class FilterInfo

    Private _OwnerTable As Evvivia.Table
    Private _Key As String
    Private _Navbar As Integer
    Private _Location As Point

End Class
