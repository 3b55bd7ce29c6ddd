' Holds two shared Boolean flags and a Friend Evvivia.DataCol field.
Option Compare Text

Public Class ColumnOptionsForm

    Private Shared _flag1 As Boolean
    Private Shared _flag2 As Boolean

    Friend dcol As Evvivia.DataCol

End Class
