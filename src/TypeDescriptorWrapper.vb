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
End Class
