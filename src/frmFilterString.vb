Option Explicit On
Option Infer Off
Option Strict On
Friend Class frmFilterString

    Private _Table As Table
    Private _Col As Col
    Private _FilterMode As frmFilterString.FilterModeEnum

    ''' <summary>
    ''' Explicit values 0 to 9 keep each mode's integer fixed if members are reordered.
    ''' </summary>
    Public Enum FilterModeEnum As Integer
        等于 = 0
        不等于 = 1
        开头是 = 2
        结尾是 = 3
        包含 = 4
        开头不是 = 5
        结尾不是 = 6
        不包含 = 7
        类似 = 8
        不类似 = 9
    End Enum

End Class
