Option Compare Text

Partial Public Class ReportCollection
    Implements IEnumerable(Of Report)

#Region "变量"

    ''' <summary>
    ''' Keyed by string. Dictionary.Add rejects a key that is already present.
    ''' </summary>
    Private _reports As Dictionary(Of String, Report)

#End Region

End Class
