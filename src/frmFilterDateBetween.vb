Option Compare Text
Imports C1.Win.C1Input
''' <summary>
''' 筛选介于某两个日期之间的日期
''' </summary>
Friend Class frmFilterDateBetween
    ''' <summary>
    ''' Table and column that the date range filter applies to.
    ''' </summary>
    Private m_table As Table
    Private m_Col As Col
    ''' <summary>
    ''' 是否需要验证时间的有效性
    ''' </summary>
    Private m_VilateDate As Boolean
End Class
