Option Compare Text

Imports C1.C1Excel
Namespace XLS
Public Class Report


#Region "变量"

    Private _dataRow As System.Data.DataRow
    Private _reportProperty As ReportProperty
#End Region

#Region "构造函数"

    ''' <summary>
    ''' 报表集合中报表表的一行
    ''' </summary>
    Friend Sub New(ByVal owner As ReportCollection, ByVal row As System.Data.DataRow)
        _owner = owner
        _dataRow = row
    End Sub

    Private _owner As ReportCollection

#End Region

#Region "属性"

    ''' <summary>
    ''' 获取报表的名称。
    ''' </summary>
    Public ReadOnly Property Name() As String
        Get
            ' Each property reads a column of _dataRow by name, so the row's table needs Name,
            ' Template, FileName and TableName columns. A missing column throws; an empty one reads "".
            Return Convert.ToString(_dataRow("Name"))
        End Get
    End Property

    ''' <summary>
    ''' 获取报表的xls模板名称。
    ''' </summary>
    Public ReadOnly Property TempLate() As String
        Get
            Return Convert.ToString(_dataRow("Template"))
        End Get
    End Property

    ''' <summary>
    ''' 获取报表的目标文件。
    ''' </summary>
    Public ReadOnly Property FileName() As String
        Get
            Return Convert.ToString(_dataRow("FileName"))
        End Get

    End Property

    ''' <summary>
    ''' 获取数据表名称,此名称在Evvivia中可以看到。
    ''' </summary>
    Public ReadOnly Property TableName() As String
        Get
            Return Convert.ToString(_dataRow("TableName"))
        End Get

    End Property

#End Region

#Region "生成"

    ''' <summary>
    ''' 生成报表：以模板文件的第一个工作表为模板，用报表数据表的行生成，保存到目标文件，返回是否生成。
    ''' 报表集合未通过注册检查（Initialized 为 False）时提示并停止，不生成报表。
    ''' </summary>
    Public Function Build() As Boolean
        If Not _owner.Initialized Then
            MessageBox.Show("报表功能未通过注册检查，不能生成报表。", "报表", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If
        Dim template As New C1XLBook
        template.Load(Me.TempLate)
        Dim book As New Book With {.MergeFree = _dataRow("MergeFree") IsNot DBNull.Value AndAlso CBool(_dataRow("MergeFree"))}
        book.Build(template, GlobalProperties.DataTables(Me.TableName).BaseTable)
        book.Save(Me.FileName)
        Return True
    End Function

#End Region

End Class
End Namespace
