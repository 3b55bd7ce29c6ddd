Option Explicit On
Option Infer Off
Option Strict On
Friend Class frmFilterNumeric

    Private _Table As Table
    Private _Col As Col
    Private _FilterMode As frmFilterNumeric.FilterModeEnum

    ''' <summary>
    ''' Explicit values keep each mode's integer fixed if members are reordered.
    ''' </summary>
    Friend Enum FilterModeEnum As Integer
        等于 = 0
        不等于 = 1
        大于 = 2
        不大于 = 3
        小于 = 4
        不小于 = 5
    End Enum

End Class
