Imports System.ComponentModel
Imports System.Drawing.Design

<TypeConverter(GetType(PropertySorter))> _
Public Class PropertyFilter : Implements ICustomTypeDescriptor
    ''' <summary>
    ''' Holds the filtered and sorted descriptors. It is built on the first GetProperties call and
    ''' returned unchanged after that.
    ''' </summary>
    Private _properties As PropertyDescriptorCollection
    Private _innerObject As Object
    ''' <summary>
    ''' Holds the names to keep and their order. Both are passed to SelectProperties.
    ''' </summary>
    Private _propertyNames As String()
    Private _flag1 As Boolean
    Private _flag2 As Boolean

    Public ReadOnly Property InnerObject() As Object
        Get
            Return _innerObject
        End Get
    End Property

    ''' <summary>
    ''' Reporting the wrapped object as owner makes property grid reads and edits act on it, not on
    ''' this wrapper.
    ''' </summary>
    Public Function GetPropertyOwner(ByVal pd As PropertyDescriptor) As Object Implements ICustomTypeDescriptor.GetPropertyOwner
        Return _innerObject
    End Function

#Region "ICustomTypeDescriptor"

    ''' <summary>
    ''' Each member of this region forwards to TypeDescriptor for the wrapped object. Passing True
    ''' skips that object's own custom type descriptor, so the inner object's own descriptors are
    ''' read.
    ''' </summary>
    Public Function GetAttributes() As AttributeCollection Implements ICustomTypeDescriptor.GetAttributes
        Return TypeDescriptor.GetAttributes(_innerObject, True)
    End Function

    Public Function GetClassName() As String Implements ICustomTypeDescriptor.GetClassName
        Return TypeDescriptor.GetClassName(_innerObject, True)
    End Function

    Public Function GetComponentName() As String Implements ICustomTypeDescriptor.GetComponentName
        Return TypeDescriptor.GetComponentName(_innerObject, True)
    End Function

    Public Function GetConverter() As TypeConverter Implements ICustomTypeDescriptor.GetConverter
        Return TypeDescriptor.GetConverter(_innerObject, True)
    End Function

    Public Function GetDefaultEvent() As EventDescriptor Implements ICustomTypeDescriptor.GetDefaultEvent
        Return TypeDescriptor.GetDefaultEvent(_innerObject, True)
    End Function

    Public Function GetDefaultProperty() As PropertyDescriptor Implements ICustomTypeDescriptor.GetDefaultProperty
        Return TypeDescriptor.GetDefaultProperty(_innerObject, True)
    End Function

    Public Function GetEditor(ByVal editorBaseType As Type) As Object Implements ICustomTypeDescriptor.GetEditor
        Return TypeDescriptor.GetEditor(_innerObject, editorBaseType, True)
    End Function

    Public Function GetEvents() As EventDescriptorCollection Implements ICustomTypeDescriptor.GetEvents
        Return TypeDescriptor.GetEvents(_innerObject, True)
    End Function

    Public Function GetEvents(ByVal attributes() As Attribute) As EventDescriptorCollection Implements ICustomTypeDescriptor.GetEvents
        Return TypeDescriptor.GetEvents(_innerObject, attributes, True)
    End Function

    Public Function GetProperties() As PropertyDescriptorCollection Implements ICustomTypeDescriptor.GetProperties
        ' Nothing means no attribute filter is applied.
        Return GetProperties(Nothing)
    End Function

    ''' <summary>
    ''' 按 _flag1 筛选、按 _flag2 排序后的属性，结果缓存在 _properties 中。
    ''' </summary>
    Public Function GetProperties(ByVal attributes() As Attribute) As PropertyDescriptorCollection Implements ICustomTypeDescriptor.GetProperties
        ' Built only on the first call, so the attributes passed then decide the set returned to
        ' every later caller.
        If _properties Is Nothing Then _properties = SelectProperties(_innerObject, attributes, _propertyNames, _flag1, _flag2)
        Return _properties
    End Function

    ''' <summary>
    ''' 筛选时只列出 names 中的属性，排序时按其顺序排列。
    ''' </summary>
    Friend Shared Function SelectProperties(ByVal innerObject As Object, ByVal attributes() As Attribute, ByVal names As String(), ByVal filter As Boolean, ByVal sort As Boolean) As PropertyDescriptorCollection
        Dim all As PropertyDescriptorCollection = TypeDescriptor.GetProperties(innerObject, attributes, True)
        If filter Then
            Dim list As New List(Of PropertyDescriptor)
            For Each name As String In names
                ' Find ignores case, so "text" matches Text. Names with no matching property are
                ' skipped, so the list holds only existing properties, in names order.
                Dim pd As PropertyDescriptor = all.Find(name, True)
                If pd IsNot Nothing Then list.Add(pd)
            Next
            all = New PropertyDescriptorCollection(list.ToArray)
        End If
        ' Sort(names) puts the listed names first in that order, and any other properties
        ' alphabetically after them.
        If sort Then all = all.Sort(names)
        Return all
    End Function

#End Region

End Class
