Option Explicit On
Option Infer Off
Option Strict On
''' <summary>
''' Dialog that filters _Col of _Table by the values checked in the list.
''' </summary>
Friend Class frmFilterSelect

    Private _Table As Table
    Private _Col As Col

End Class
