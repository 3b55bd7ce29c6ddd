Option Compare Text

''' <summary>
''' Keeps a backing DataRow and a name string as private state.
''' </summary>
Friend Class RibbonItem2

#Region "成员变量"

    Private _dataRow As System.Data.DataRow
    Private _name As String

#End Region

End Class
