Option Compare Text
Imports C1.Win.C1Input
''' <summary>
''' 筛选某个日期
''' </summary>
Friend Class frmFilterDate
    ''' <summary>
    ''' FilterModeEnum values are explicit, and each odd value is the negation of the even one
    ''' before it: 1 of 0, 3 of 2, 5 of 4.
    ''' </summary>
    Private m_Table As Table
    ''' <summary>
    ''' 筛选的列
    ''' </summary>
    Private m_Col As Col
    ''' <summary>
    ''' 筛选的模式
    ''' </summary>
    Private m_FilterMode As FilterModeEnum

    ''' <summary>
    ''' 筛选的模式
    ''' </summary>
    Friend Enum FilterModeEnum
        ''' <summary>
        ''' 等于
        ''' </summary>
        等于 = 0
        ''' <summary>
        ''' 不等于
        ''' </summary>
        不等于 = 1
        ''' <summary>
        ''' 早于
        ''' </summary>
        早于 = 2
        ''' <summary>
        ''' 不早于
        ''' </summary>
        不早于 = 3
        ''' <summary>
        ''' 晚于
        ''' </summary>
        晚于 = 4
        ''' <summary>
        ''' 不晚于
        ''' </summary>
        不晚于 = 5
    End Enum
End Class
