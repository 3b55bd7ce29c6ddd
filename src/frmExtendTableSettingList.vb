Option Compare Text
Public Class frmExtendTableSettingList
    Private dt As System.Data.DataTable
    ''' <summary>
    ''' A DataView sorts and filters rows without changing the underlying DataTable.
    ''' </summary>
    Private dv As System.Data.DataView
    Private cm As CurrencyManager

    Private m_Table As Table
    Private m_Type As ExtendTablePropertyTypeEnum

End Class
