Option Compare Text
Imports System.ComponentModel

''' <summary>
''' 列出本机支持的字符编码名称（如 gb2312、utf-8），值仍是字符串。
''' </summary>
Public Class EncodingNameSelector
    Inherits StringConverter

    Public Overrides Function GetStandardValuesSupported(ByVal context As ITypeDescriptorContext) As Boolean
        ' True makes the property grid offer a drop-down of encoding names while still accepting
        ' typed text.
        Return True
    End Function

    Public Overrides Function GetStandardValues(ByVal context As ITypeDescriptorContext) As StandardValuesCollection
        ' EncodingInfo.Name gives the web names the runtime knows, so the list depends on the
        ' machine and the framework.
        Return New StandardValuesCollection(System.Text.Encoding.GetEncodings.Select(Function(e) e.Name).ToArray)
    End Function
End Class
