Option Compare Text

''' <summary>
''' Has the same name as System.Diagnostics.DataReceivedEventArgs, so qualify it where both
''' namespaces are imported.
''' </summary>
Public Class DataReceivedEventArgs

#Region "变量"

    Private _port As Port

#End Region

End Class
