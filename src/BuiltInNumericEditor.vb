' Declares a C1NumericEdit subclass that adds no members; all its behavior is inherited.
Option Compare Text
Public Class BuiltInNumericEditor
    Inherits C1.Win.C1Input.C1NumericEdit


End Class
