Option Compare Text
Imports System.ComponentModel

''' <summary>
''' 列出条码库支持的条码类型（Symbology 的成员名），值仍是字符串。
''' </summary>
Public Class BarCodeTypeSelector
    Inherits StringConverter

    ''' <summary>
    ''' Returning True makes the property grid offer a drop-down of the values from
    ''' GetStandardValues.
    ''' </summary>
    Public Overrides Function GetStandardValuesSupported(ByVal context As ITypeDescriptorContext) As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Returning True makes the list exclusive, so the grid offers only the listed names and no
    ''' free text.
    ''' </summary>
    Public Overrides Function GetStandardValuesExclusive(ByVal context As ITypeDescriptorContext) As Boolean
        Return True
    End Function

    Public Overrides Function GetStandardValues(ByVal context As ITypeDescriptorContext) As StandardValuesCollection
        ' The names are read from the enum on every call, so the list follows the referenced
        ' library's Symbology members. Because the class derives from StringConverter, the chosen
        ' name is stored as a string.
        Return New StandardValuesCollection([Enum].GetNames(GetType(Neodynamic.WinControls.BarcodeProfessional.Symbology)))
    End Function
End Class
