Option Explicit On
Option Infer Off
Option Strict On
''' <summary>
''' Dialog that filters _Col of _Table by a two-bound numeric range.
''' </summary>
Friend Class frmFilterNumericBetween

    Private _Table As Table
    Private _Col As Col
    Private _NotBetween As Boolean

End Class
