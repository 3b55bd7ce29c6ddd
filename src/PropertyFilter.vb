Imports System.ComponentModel
Imports System.Drawing.Design

<TypeConverter(GetType(PropertySorter))> _
Public Class PropertyFilter : Implements ICustomTypeDescriptor
    Private _properties As PropertyDescriptorCollection
    Private _innerObject As Object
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

End Class
