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
            ' Module-level, so every caller shares this one collection. It is rebuilt from the
            ' open project's report table when another project is opened.
            Dim table As System.Data.DataTable = ReportCollection.ReportsTable()
            If _Reports Is Nothing OrElse _Reports.Table IsNot table Then _Reports = New ReportCollection(table)
            Return _Reports
        End Get

    End Property

#End Region
End Module
End Namespace
