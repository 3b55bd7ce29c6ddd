Option Compare Text

Imports System.Reflection
Namespace XLS
Partial Public Class ReportCollection
    Implements System.Collections.Generic.IEnumerable(Of Report)

#Region "声明"

    ''' <summary>
    ''' Reports are keyed by string. Dictionary.Add throws if the key is already present.
    ''' </summary>
    Private _reports As Dictionary(Of String, Report)
    ''' <summary>
    ''' Declared WithEvents so a Handles clause can receive its Tick events, which a Forms timer
    ''' raises on the UI thread.
    ''' </summary>
    Private WithEvents TT As System.Windows.Forms.Timer

    Private _tickCount As Integer
    Private _tickLimit As Integer

    Private _coreAssembly As Reflection.Assembly
    Private _extendAssembly As Reflection.Assembly
    Friend Initialized As Boolean

#End Region

#Region "内部类"

    Private Class HardwareIdInfo

#Region "变量"

        Private HardWareId As String
        Private Hid As String
        Private tmpHid As String

        Private Reg As String
        Private Tmp As String

        Private HidVal As Integer
        Private RegVal As Integer
        Private TmpVal As Integer
        Private CompVal As String

        Private ExtendAsm As Assembly
        Private paras As Object()

#End Region

    End Class

#End Region

#Region "构造函数"

    ''' <summary>
    ''' 为项目的报表表（每行一个报表: Name, Template, FileName, TableName）建立报表集合
    ''' </summary>
    Friend Sub New(ByVal table As System.Data.DataTable)
        ' Table is assigned first because Reload reads it.
        Me.Table = table
        ' Initial fill; Reload ignores its arguments, so Nothing is passed.
        Me.Reload(Nothing, Nothing)
        ' Every row change or deletion rebuilds the whole dictionary, so lookups follow the
        ' table's current rows.
        AddHandler table.RowChanged, AddressOf Reload
        AddHandler table.RowDeleted, AddressOf Reload
    End Sub

    ''' <summary>
    ''' 按报表表的行重建报表字典；报表表有改动时调用
    ''' </summary>
    Private Sub Reload(ByVal sender As Object, ByVal e As System.Data.DataRowChangeEventArgs)
        ' A fresh dictionary per reload; OrdinalIgnoreCase makes "Sales" and "SALES" the same
        ' report name.
        _reports = New Dictionary(Of String, Report)(StringComparer.OrdinalIgnoreCase)
        For Each row As System.Data.DataRow In Me.Table.Select()
            ' Null names are skipped, and for names that differ only in case the first row in
            ' Select order wins instead of Add throwing.
            If Not IsDBNull(row("Name")) AndAlso Not _reports.ContainsKey(CStr(row("Name"))) Then _reports.Add(CStr(row("Name")), New Report(Me, row))
        Next
    End Sub

    ''' <summary>
    ''' 打开的项目的报表表 ProjectFunction.SystemTable("Reports")，每行一个报表：名称、模板文件、目标文件、数据表名和自由合并
    ''' </summary>
    Friend Shared Function ReportsTable() As System.Data.DataTable
        ' Missing columns are added so later reads of row("Name") and the others succeed on a
        ' table lacking them.
        Dim table As System.Data.DataTable = ProjectFunction.SystemTable("Reports")
        For Each name As String In {"Name", "Template", "FileName", "TableName"}
            If Not table.Columns.Contains(name) Then table.Columns.Add(name, GetType(String))
        Next
        ' MergeFree is the only Boolean column; the others are strings.
        If Not table.Columns.Contains("MergeFree") Then table.Columns.Add("MergeFree", GetType(Boolean))
        Return table
    End Function

    ''' <summary>
    ''' 集合所基于的报表表
    ''' </summary>
    Friend ReadOnly Table As System.Data.DataTable

    ''' <summary>
    ''' 按名称返回报表，没有该报表时返回Nothing
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal name As String) As Report
        Get
            ' A missing name returns Nothing rather than raising KeyNotFoundException.
            If Not _reports.ContainsKey(name) Then Return Nothing
            Return _reports(name)
        End Get
    End Property

    Public ReadOnly Property Count() As Integer
        Get
            Return _reports.Count
        End Get
    End Property

#End Region

#Region "实现方法"

    ''' <summary>
    ''' 返回一个能迭代集合的对象
    ''' </summary>
    Public Function GetEnumerator() As System.Collections.Generic.IEnumerator(Of Report) Implements System.Collections.Generic.IEnumerable(Of Report).GetEnumerator
        ' Enumerates the current dictionary's values; a Reload swaps in a new dictionary, so an
        ' enumeration already running keeps walking the old one.
        Return _reports.Values.GetEnumerator()

    End Function

    Private Function GetEnumeratorNonGeneric() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        ' The non-generic enumerator is the same dictionary enumerator.
        Return GetEnumerator()

    End Function

#End Region

End Class
End Namespace
