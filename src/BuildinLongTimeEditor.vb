' Declares a C1TextBox subclass that adds no members; all its behavior is inherited.
Option Compare Text
Public Class BuildinLongTimeEditor
    Inherits C1.Win.C1Input.C1TextBox

End Class
