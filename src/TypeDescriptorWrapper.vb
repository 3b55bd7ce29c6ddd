Imports System.ComponentModel

<TypeConverter(GetType(PropertySorter))> _
Partial Friend Class TypeDescriptorWrapper
    Implements ICustomTypeDescriptor

    ''' <summary>
    ''' Reference fields start as Nothing and both Boolean flags start False.
    ''' </summary>
    Private _properties As PropertyDescriptorCollection
    Private _innerObject As Object
    Private _propertyNames As String()
    Private _filterProperties As Boolean
    Private _sortProperties As Boolean

#Region "ICustomTypeDescriptor"

    Public Function GetAttributes() As AttributeCollection Implements ICustomTypeDescriptor.GetAttributes
        ' Each ICustomTypeDescriptor member forwards to _innerObject with noCustomTypeDesc True.
        ' This makes TypeDescriptor ignore the inner object's own custom descriptor and read its
        ' type metadata directly, so a wrapped object that is itself a custom descriptor cannot
        ' route the call back through it.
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
        ' Passes Nothing as the attributes, so both overloads fill and return the same cached
        ' collection.
        Return GetProperties(Nothing)
    End Function

    ''' <summary>
    ''' 筛选时只列出 _propertyNames 中的属性，排序时按其顺序排列；结果缓存在 _properties 中。
    ''' </summary>
    Public Function GetProperties(ByVal attributes() As Attribute) As PropertyDescriptorCollection Implements ICustomTypeDescriptor.GetProperties
        ' The first call builds the collection from its own attributes and the current
        ' _propertyNames and flags. Later calls return that cached collection whatever attributes
        ' they pass, and changes to the names or flags take effect only after _properties is set
        ' back to Nothing.
        If _properties Is Nothing Then _properties = PropertyFilter.SelectProperties(_innerObject, attributes, _propertyNames, _filterProperties, _sortProperties)
        Return _properties
    End Function

    Public Function GetPropertyOwner(ByVal pd As PropertyDescriptor) As Object Implements ICustomTypeDescriptor.GetPropertyOwner
        ' Every descriptor is reported as owned by the inner object, so the grid reads and writes
        ' values on it rather than on this wrapper.
        Return _innerObject
    End Function

#End Region
End Class
