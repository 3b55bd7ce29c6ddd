Option Explicit On
Option Infer Off
Option Strict On
''' <summary>
''' Dialog that filters rows of _Table by a typed expression.
''' </summary>
Friend Class frmFilterExpression

    Private _Table As Table

End Class
