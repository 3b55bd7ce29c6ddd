Option Compare Text

Imports Evvivia.XLS
Namespace XLS
Public Module XLSFunctions

#Region "变量"

    Private _Reports As ReportCollection

#End Region

#Region "属性"

    ''' <summary>
    ''' 获取当前报表中报表集合
    ''' </summary>
    Public ReadOnly Property Reports() As ReportCollection
        Get
            ' Module-level, so every caller shares this one collection.
            Return _Reports
        End Get

    End Property

#End Region
End Module
End Namespace
