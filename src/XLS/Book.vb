' Wraps a C1XLBook from C1.C1Excel for report output: each Book makes its own empty workbook, and
' default font, formula keeping and sheet access pass straight through to it. Alongside it the
' Book keeps state of its own, such as the Marks dictionary for caller data, the MergeFree flag
' and a set of fields for report state.
Option Compare Text

Imports Evvivia.XLS
Imports System.Data
Imports C1.C1Excel

Namespace XLS
Partial Public Class Book

#Region "联合构造函数"

    ''' <summary>
    ''' The workbook is created here, so every member that reaches _book finds it set.
    ''' </summary>
    Public Sub New()
        Me._book = New C1XLBook

    End Sub

#End Region

#Region "成员变量"

    Private _book As C1XLBook

    Private _currentRow As Integer

    ''' <summary>
    ''' Created with the object, so Marks is not Nothing from the start; its keys compare
    ''' case-sensitively, because a Dictionary uses its default comparer whatever Option Compare
    ''' Text says, and the same holds for the other string-keyed dictionaries here.
    ''' </summary>
    Private _marks As New Dictionary(Of String, Object)
    ''' <summary>
    ''' Off unless set; Report.Build sets it from the report row's MergeFree column and treats
    ''' DBNull as False.
    ''' </summary>
    Private _mergeFree As Boolean = False

    Private _currentSheetName As String  '当前表名称
    Private _template As String  '模板
    Private _mainTable As DataTable '主表
    Private _rowCount As Integer
    Private _colCount As Integer

    Private _tableName As String

    Private _currentRows As List(Of System.Data.DataRow)  '当前数据
    Private _tableRows As Dictionary(Of String, List(Of System.Data.DataRow))
    Private _headerGroups As GroupRegionCollection  '新组标题分组
    Private _footerGroups As GroupRegionCollection  '新组标尾分组
    Private _tableCounts As Dictionary(Of String, Integer) '表格总数
    Private _headerGroupIndexes As Dictionary(Of String, Integer)  '新组标题分组号
    Private _footerGroupIndexes As Dictionary(Of String, Integer)  '新组标尾分组号
    Private _columnMap As Dictionary(Of String, String)
    Private _formatMap As Dictionary(Of String, String)
    Private _rowIndexes As Dictionary(Of String, Integer)
    Private _colIndexes As Dictionary(Of String, Integer)

    Private _pageBreaks As List(Of Integer)
    Private _richTextBox As System.Windows.Forms.RichTextBox


#End Region

#Region "属性"

    ''' <summary>
    ''' 取回用于创建此 <see cref="Book"/>的模板文件的路径。
    ''' </summary>
    Public ReadOnly Property TempLate() As String
        Get
            Return _template
        End Get
    End Property

    ''' <summary>
    ''' 获取报表的当前工作表的名称。
    ''' </summary>
    Public ReadOnly Property CurrentSheetName() As String
        Get
            Return _currentSheetName
        End Get
    End Property

    ''' <summary>
    ''' 取回用于应用程序自定义信息的集合
    ''' </summary>
    Public ReadOnly Property Marks() As Dictionary(Of String, Object)
        Get
            Return _marks
        End Get

    End Property

    ''' <summary>
    ''' 获取或设置一个值，该值指示自由合并属性是否开启。
    ''' </summary>
    ''' <value>一个 <c>Boolean</c> ，用于确定是否启用自由合并(默认为 <c>False</c> )。</value>
    Public Property MergeFree() As Boolean
        Get
            Return _mergeFree
        End Get
        Set(ByVal value As Boolean)
            _mergeFree = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置此工作簿中新数据单元格的默认字体。
    ''' </summary>
    Public Property DefaultFont() As System.Drawing.Font
        Get
            Return Me._book.DefaultFont
        End Get
        Set(ByVal value As System.Drawing.Font)
            Me._book.DefaultFont = value
        End Set
    End Property

    Public ReadOnly Property Sheets() As SheetCollection
        Get
            ' Each read builds a new SheetCollection over the same C1 sheets, so two reads give
            ' different wrapper objects.
            Return GetSheets()
        End Get

    End Property

    ''' <summary>
    ''' 返回包装本工作簿全部工作表的集合。
    ''' </summary>
    Private Function GetSheets() As SheetCollection
        Return New SheetCollection(Me._book.Sheets)

    End Function

    Public Property KeepFormulas() As Boolean
        Get
            Return Me._book.KeepFormulas
        End Get
        Set(ByVal value As Boolean)
            Me._book.KeepFormulas = value
        End Set
    End Property


#End Region

End Class
End Namespace
