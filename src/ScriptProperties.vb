' Property-grid object holding one EventString, Code, shown as "代码" under "属性" and edited with
' CodeEditor; the setter only stores the value.
Option Compare Text

Imports System.ComponentModel

Friend Class ScriptProperties

#Region "成员变量"

    Private _code As EventString

#End Region

#Region "构造函数"

    Public Sub New()

    End Sub

#End Region

#Region "属性"

    <PropertyOrderAttribute(3)> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    <DisplayName("代码")> _
    <Category("属性")> _
    Public WriteOnly Property Code() As EventString
        Set(ByVal value As EventString)
            _code = value
        End Set
    End Property

#End Region

End Class
