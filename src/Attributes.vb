Option Compare Text
Imports System.ComponentModel

#Region "属性表特性"
''' <summary>
''' 属性在属性表中的显示顺序，由 PropertySorter 读取。
''' </summary>
<AttributeUsage(AttributeTargets.Property Or AttributeTargets.Event, AllowMultiple:=False)> _
Public NotInheritable Class PropertyOrderAttribute
    Inherits Attribute

    ''' <summary>
    ''' The order is kept as a Double, so a property can be placed between two others (for example
    ''' 2.5 falls between 2 and 3). It is set once and is read only through Order.
    ''' </summary>
    Private _Order As Double

    Public Sub New(ByVal order As Double)
        _Order = order
    End Sub

    Public ReadOnly Property Order() As Double
        Get
            Return _Order
        End Get
    End Property
End Class

''' <summary>
''' 属性对应的帮助主题编号。
''' </summary>
<AttributeUsage(AttributeTargets.All, AllowMultiple:=False)> _
Public NotInheritable Class HelpIDAttribute
    Inherits Attribute

    ''' <summary>
    ''' The help topic is stored as the string it was given. This class declares no property that
    ''' exposes it.
    ''' </summary>
    Private _HelpID As String

    Public Sub New(ByVal helpID As String)
        _HelpID = helpID
    End Sub
End Class

''' <summary>
''' 标记保存脚本代码的事件属性。
''' </summary>
<AttributeUsage(AttributeTargets.Property, AllowMultiple:=False)> _
Public NotInheritable Class IsEventPropertyAttribute
    Inherits Attribute

    ''' <summary>
    ''' The constructor defaults to True, so applying the attribute with no argument marks an event
    ''' property.
    ''' </summary>
    Private _IsEvent As Boolean

    Public Sub New(Optional ByVal isEvent As Boolean = True)
        _IsEvent = isEvent
    End Sub

    ''' <summary>
    ''' 没有此特性的属性不是事件属性，所以 False 是默认值；属性表按此特性筛选属性时用到。
    ''' </summary>
    Public Overrides Function IsDefaultAttribute() As Boolean
        ' Passing False makes this instance count as the default. TypeDescriptor attribute
        ' filtering then treats it the same as a property that lacks the attribute.
        Return Not _IsEvent
    End Function
End Class

''' <summary>
''' 标记只在设计器中使用的属性。
''' </summary>
<AttributeUsage(AttributeTargets.All, AllowMultiple:=False)> _
Public NotInheritable Class OnlyForDesignerAttribute
    Inherits Attribute

    Private _OnlyForDesigner As Boolean

    ''' <summary>
    ''' As with IsEventProperty, the argument defaults to True, so applying the attribute bare marks
    ''' the property as designer-only.
    ''' </summary>
    Public Sub New(Optional ByVal onlyForDesigner As Boolean = True)
        _OnlyForDesigner = onlyForDesigner
    End Sub
End Class

''' <summary>
''' 代码所属的类别：Project、Table、Ribbon 或功能区类名。
''' </summary>
<AttributeUsage(AttributeTargets.All, AllowMultiple:=False)> _
Public NotInheritable Class CodeCategoryAttribute
    Inherits Attribute

    Private _Category As String

    ''' <summary>
    ''' The category string is stored unchanged; for example, "Ribbon" or the name of a ribbon
    ''' class.
    ''' </summary>
    Public Sub New(ByVal category As String)
        _Category = category
    End Sub

    ''' <summary>
    ''' 类别；功能区项目的事件代码以“类别EventArgs”为参数（有这样的类型时）。
    ''' </summary>
    Public ReadOnly Property Category() As String
        Get
            ' The category is returned exactly as given. Anything that builds an argument type
            ' name from it, such as "X" becoming "XEventArgs", does so outside this class.
            Return _Category
        End Get
    End Property
End Class

''' <summary>
''' 打开文件对话框使用的筛选字符串。
''' </summary>
<AttributeUsage(AttributeTargets.Property, AllowMultiple:=False)> _
Public NotInheritable Class FileFilterAttribute
    Inherits Attribute

    Private _Filter As String

    ''' <summary>
    ''' The filter string is stored without any check of its format.
    ''' </summary>
    Public Sub New(ByVal filter As String)
        _Filter = filter
    End Sub

    ''' <summary>
    ''' 由 OpenFileSelector 和 SaveFileSelector 读取。
    ''' </summary>
    Public ReadOnly Property Filter() As String
        Get
            ' The filter is returned unchanged to whichever dialog reads it.
            Return _Filter
        End Get
    End Property
End Class

''' <summary>
''' 标记属性按本地顺序排列。
''' </summary>
<AttributeUsage(AttributeTargets.Property, AllowMultiple:=False)> _
Public NotInheritable Class LocalSortingAttribute
    Inherits Attribute
End Class

''' <summary>
''' 按资源名称给出的描述。
''' </summary>
<AttributeUsage(AttributeTargets.All, AllowMultiple:=False)> _
Public NotInheritable Class LocalizedDescriptionAttribute
    Inherits DescriptionAttribute

    Public Sub New(ByVal resourceName As String)
        ' The resource name is passed straight to DescriptionAttribute. Description is not
        ' overridden here, so it returns the name itself.
        MyBase.New(resourceName)
    End Sub
End Class

''' <summary>
''' 按资源名称给出的类别。
''' </summary>
<AttributeUsage(AttributeTargets.All, AllowMultiple:=False)> _
Public NotInheritable Class LocalizedCategoryAttribute
    Inherits CategoryAttribute

    Public Sub New(ByVal resourceName As String)
        ' CategoryAttribute.GetLocalizedString is not overridden here. For a name that is not one
        ' of the standard categories, Category therefore returns the name as given.
        MyBase.New(resourceName)
    End Sub
End Class

''' <summary>
''' 默认值。
''' </summary>
<AttributeUsage(AttributeTargets.All, AllowMultiple:=False)> _
Public NotInheritable Class LocalizedDefaultValueAttribute
    Inherits DefaultValueAttribute

    Public Sub New(ByVal value As Object)
        ' The value is forwarded to DefaultValueAttribute(Object). The property grid compares the
        ' current value against it to decide bold display and Reset.
        MyBase.New(value)
    End Sub
End Class
#End Region
