' Declares a C1DateEdit subclass that carries one private DateTime field, _BaseDateTime.
Option Compare Text
Public Class C1TimeEditor
    Inherits C1.Win.C1Input.C1DateEdit

#Region "内部变量定义"
    Private _BaseDateTime As DateTime
#End Region

End Class
