Option Compare Text

''' <summary>
''' 数据表控件中的一列
''' </summary>
Partial Public Class Col
    Private _table As Table
    Private _dataColumn As System.Data.DataColumn

    ''' <summary>
    ''' Col stores only references. ColCollection builds a new Col on every lookup, so two lookups
    ''' of one column give two distinct objects.
    ''' </summary>
    Friend Sub New(ByVal table As Table, ByVal dataColumn As System.Data.DataColumn)
        _table = table
        _dataColumn = dataColumn
    End Sub

    ''' <summary>
    ''' 列的数据类型，由所基于的DataColumn的类型得出；日期列为ShortDate，时间间隔列为LongTime
    ''' </summary>
    Public ReadOnly Property DataType() As ColumnDataType
        Get
            ' .NET types map by type code. Examples: Int64 gives Integer, Decimal gives Currency,
            ' Double gives Numeric, and DateTime gives ShortDate.
            Select Case Type.GetTypeCode(_dataColumn.DataType)
                Case TypeCode.Boolean
                    Return ColumnDataType.Boolean
                Case TypeCode.Byte, TypeCode.SByte, TypeCode.Int16, TypeCode.UInt16, TypeCode.Int32, TypeCode.UInt32, TypeCode.Int64, TypeCode.UInt64
                    Return ColumnDataType.Integer
                Case TypeCode.Decimal
                    Return ColumnDataType.Currency
                Case TypeCode.Single, TypeCode.Double
                    Return ColumnDataType.Numeric
                Case TypeCode.DateTime
                    Return ColumnDataType.ShortDate
            End Select
            ' TimeSpan has TypeCode.Object, so the Select above misses it and it is checked by
            ' type here. Every other type, String included, gives String.
            If _dataColumn.DataType Is GetType(TimeSpan) Then Return ColumnDataType.LongTime
            Return ColumnDataType.String
        End Get
    End Property

    ''' <summary>
    ''' 列宽：表格中对应列的宽度，表格未显示该列时为新列的默认宽度100
    ''' </summary>
    Public ReadOnly Property Width() As Integer
        Get
            Dim grid As FoxGrid = _table.Grid
            ' The grid column is found by the DataColumn's name, so the grid column must carry
            ' that name. Otherwise the width is 100.
            If grid IsNot Nothing AndAlso grid.Columns.Contains(_dataColumn.ColumnName) Then Return grid.Columns(_dataColumn.ColumnName).Width
            Return 100
        End Get
    End Property
End Class

''' <summary>
''' 字段集合
''' </summary>
Public Class ColCollection
    Private _table As Table

    Friend Sub New(ByVal table As Table)
        _table = table
    End Sub

    ''' <summary>
    ''' 按名称返回列，没有该列时返回Nothing
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal name As String) As Col
        Get
            ' BaseTable may be Nothing before the table is loaded. Name matching follows
            ' DataColumnCollection, which ignores case when the name is unambiguous.
            Dim dt As System.Data.DataTable = _table.BaseTable
            If dt Is Nothing OrElse Not dt.Columns.Contains(name) Then Return Nothing
            Return New Col(_table, dt.Columns(name))
        End Get
    End Property
End Class

''' <summary>
''' 列的数据类型
''' </summary>
Public Enum ColumnDataType
    [String]
    [Boolean]
    [Integer]
    Numeric
    Currency
    LongDate
    ShortDate
    LongTime
    ShortTime
End Enum
