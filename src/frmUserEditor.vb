Option Compare Text
''' <summary>
''' Option Compare Text makes string comparisons in this class case-insensitive.
''' </summary>
Friend Class frmUserEditor

    ''' <summary>
    ''' Row and User are Nothing until assigned.
    ''' </summary>
    Private Row As DataRow
    Private User As UserProperty

End Class
