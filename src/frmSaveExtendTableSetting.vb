Option Compare Text
''' <summary>
''' Option Compare Text makes String comparisons in this class ignore case.
''' </summary>
Public Class frmSaveExtendTableSetting
    Private m_Table As Table
    Private m_Type As ExtendTablePropertyTypeEnum
    Private m_Name As String
End Class
