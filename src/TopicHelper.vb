Imports System.ComponentModel
''' <summary>
''' Adds a Collapsed flag to the link properties, shown in the same "属性" category and defaulting to
''' False.
''' </summary>
Public Class TopicPageProperty
    Inherits TopicLinkProperty

    Private _Collapsed As Boolean

    <PropertyOrder(5), DisplayName("折叠"), Category("属性"), System.ComponentModel.DefaultValue(False)> _
    Public WriteOnly Property Collapsed() As Boolean
        Set(ByVal value As Boolean)
            ' The setter only stores the value in _Collapsed, because no getter is declared.
            _Collapsed = value
        End Set
    End Property

End Class

''' <summary>
''' TopicPageProperty inherits this PropertySorter converter, so Collapsed at order 5 follows the
''' four link entries at orders 1 to 4.
''' </summary>
<TypeConverter(GetType(PropertySorter))> _
Public Class TopicLinkProperty

    Private _Image As String

    ''' <summary>
    ''' Name, Text and ToolTip are auto-implemented, so they start as Nothing until set.
    ''' </summary>
    <DisplayName("名称"), Category("属性"), PropertyOrder(1)> _
   Public Property Name() As String


    <DisplayName("标题"), Category("属性"), PropertyOrder(2)> _
   Public Property Text() As String


    <DisplayName("提示"), Category("属性"), PropertyOrder(3)> _
    Public Property ToolTip() As String


    ''' <summary>
    ''' A property grid opens ImageSelector as the editor for this string. The setter keeps the
    ''' result in _Image.
    ''' </summary>
    <DisplayName("图标"), Category("属性"), PropertyOrder(4), Editor(GetType(ImageSelector), GetType(System.Drawing.Design.UITypeEditor))> _
    Public WriteOnly Property Image() As String
        Set(ByVal value As String)
            _Image = value
        End Set
    End Property

End Class
