' Declares two editor types chained from BuildInDateEditor, neither adding any members.
Option Compare Text
Public Class BuildInDateTimeEditor
    Inherits BuildInDateEditor
End Class

Public Class SimpleBuildInDateTimeEditor
    Inherits BuildInDateTimeEditor
End Class
