' Declares a text editor that adds nothing to the inherited C1TextBox.
Option Compare Text
Public Class BuildInTextEditor
    Inherits C1.Win.C1Input.C1TextBox

End Class
