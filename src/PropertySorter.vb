Option Compare Text
Imports System.ComponentModel

''' <summary>
''' 按 PropertyOrder 排列属性表中的属性，次序相同时按名称排列。
''' </summary>
Public Class PropertySorter
    Inherits ExpandableObjectConverter

    ''' <summary>
    ''' Returning True makes the property grid ask GetProperties, so the object can be expanded.
    ''' </summary>
    Public Overrides Function GetPropertiesSupported(ByVal context As ITypeDescriptorContext) As Boolean
        Return True
    End Function

    Public Overrides Function GetProperties(ByVal context As ITypeDescriptorContext, ByVal value As Object, ByVal attributes() As Attribute) As PropertyDescriptorCollection
        Dim pdc As PropertyDescriptorCollection = TypeDescriptor.GetProperties(value, attributes)
        Dim items As New List(Of PropertyDescriptor)
        For Each pd As PropertyDescriptor In pdc
            items.Add(pd)
        Next
        ' A property without PropertyOrder gets Double.MaxValue and so comes after all ordered
        ' ones. Ties are broken by ordinal name, so with equal orders "B" comes before "a".
        Dim sorted = items.OrderBy(Function(pd) GetOrder(pd)).ThenBy(Function(pd) pd.Name, StringComparer.Ordinal)
        ' Sort takes the names in this order and returns the collection arranged to match.
        Return pdc.Sort(sorted.Select(Function(pd) pd.Name).ToArray())
    End Function

    Private Shared Function GetOrder(ByVal pd As PropertyDescriptor) As Double
        Dim attr As PropertyOrderAttribute = CType(pd.Attributes(GetType(PropertyOrderAttribute)), PropertyOrderAttribute)
        If attr Is Nothing Then Return Double.MaxValue
        Return attr.Order
    End Function
End Class
