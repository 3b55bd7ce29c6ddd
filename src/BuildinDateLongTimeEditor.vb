' Declares a subclass of BuildInDateEditor that adds no members of its own.
Option Compare Text
Public Class BuildinDateLongTimeEditor
    Inherits BuildInDateEditor

End Class
