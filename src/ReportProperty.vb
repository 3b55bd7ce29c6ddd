' Exposes one write-only Code script edited with CodeEditor and stored in m_Code. Unlike the event
' scripts, it has no IsEventProperty flag and sits under 属性.
Option Compare Text

Imports System
Imports System.ComponentModel
Imports System.Drawing.Design

Friend Class ReportProperty

    Private m_Code As EventString

    <Category("属性"), DisplayName("代码"), PropertyOrder(3), Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public WriteOnly Property Code() As EventString
        Set(ByVal value As EventString)
            m_Code = value
        End Set
    End Property

End Class
