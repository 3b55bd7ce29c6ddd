Option Compare Text

''' <summary>
''' Holds only a DataRow. It is a different class from Evvivia.XLS.Report.
''' </summary>
Public Class Report

#Region "变量"

    Private _dataRow As System.Data.DataRow

#End Region

End Class
