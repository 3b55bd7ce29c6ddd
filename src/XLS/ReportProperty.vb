' Property-grid object for one Excel report's settings: template path, target file and merge mode,
' each a plain field behind a read-write property. The attributes decide how the grid shows them:
' category, display name, order, file-picker editors with an Excel filter, and a default for
' MergeFree.
Option Compare Text

Imports System.ComponentModel
Namespace XLS
''' <summary>
''' The TypeConverter attribute hands the grid's property listing to PropertySorter; PropertyOrder
''' gives Template 1, FileName 2 and MergeFree 4.
''' </summary>
<CodeCategory("ExcelReport")> _
<TypeConverterAttribute(GetType(PropertySorter))> _
Friend Class ReportProperty

#Region "变量"

    Private _template As String
    Private _fileName As String
    Private _mergeFree As Boolean

#End Region

#Region "构造函数"

    ''' <summary>
    ''' 创建 <c>ReportProperty</c> 的一个新实例。
    ''' </summary>
    Public Sub New()

    End Sub

#End Region

#Region "属性"

    ''' <summary>
    ''' 获取或设置用于创建 <c>XLBook</c> 的模板文件的路径。
    ''' </summary>
    <CategoryAttribute("属性")> _
<PropertyOrderAttribute(1)> _
<DisplayNameAttribute("模板文件")> _
<EditorAttribute(GetType(OpenFileSelector), GetType(System.Drawing.Design.UITypeEditor))> _
<FileFilterAttribute("Excel文件(*.xls;.xlsx)|*.xls;*.xlsx")> _
    Public Property Template() As String
        Get
            ' The editors only help pick a path; any string, empty included, is stored unchecked.
            Return _template
        End Get
        Set(ByVal Value As String)
            _template = Value
        End Set
    End Property

    ''' <summary>
    '''获取或设置保存 <c>XLBook</c> 的文件名。
    ''' </summary>
    <CategoryAttribute("属性")> _
<PropertyOrderAttribute(2)> _
<DisplayNameAttribute("目标文件")> _
<EditorAttribute(GetType(SaveFileSelector), GetType(System.Drawing.Design.UITypeEditor))> _
<FileFilterAttribute("Excel文件(*.xls;.xlsx)|*.xls;*.xlsx")> _
Public Property FileName() As String
        Get
            Return _fileName
        End Get
        Set(ByVal Value As String)
            _fileName = Value
        End Set
    End Property


    ''' <summary>
    ''' DefaultValue(False) matches the field's own start value, so the grid shows False as
    ''' unchanged and its Reset command restores False.
    ''' </summary>
    <Category("属性")> _
    <PropertyOrder(4)> _
    <Description("如果报表模板中设置了合并列，可以用此属性指定合并类型。")> _
    <DisplayName("自由合并")> _
    <DefaultValue(False)> _
    Public Property MergeFree() As Boolean
        Get
            Return _mergeFree
        End Get
        Set(ByVal value As Boolean)
            _mergeFree = value
        End Set
    End Property

#End Region

End Class
End Namespace
