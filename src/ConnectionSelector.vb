Imports System.ComponentModel

''' <summary>
''' Derives from StringConverter, so the property value stays a plain string. The choices are the
''' names of the project's data source connections.
''' </summary>
Friend Class ConnectionSelector
    Inherits StringConverter

    Public Overrides Function GetStandardValuesSupported(ByVal context As ITypeDescriptorContext) As Boolean
        Return True
    End Function

    Public Overrides Function GetStandardValues(ByVal context As ITypeDescriptorContext) As StandardValuesCollection
        Dim names As New List(Of String)
        names.AddRange(GlobalProperties.Connections.Keys)
        Return New StandardValuesCollection(names)
    End Function
End Class
