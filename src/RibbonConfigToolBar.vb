' Specializes RibbonItemContainer into the configuration toolbar. It pins the name to 配置栏 and
' reports enabled and visible as True, with all three hidden from the property grid.
Option Compare Text

Imports System
Imports System.ComponentModel

<HelpID("1098")> _
Class RibbonConfigToolBar
    Inherits RibbonItemContainer

    <Browsable(False)> _
    Public Overloads ReadOnly Property Name() As String
        Get
            Return "配置栏"
        End Get
    End Property

    <Browsable(False)> _
    Public ReadOnly Property Enabled() As Boolean
        Get
            Return True
        End Get
    End Property

    <Browsable(False)> _
    Public ReadOnly Property Visible() As Boolean
        Get
            Return True
        End Get
    End Property
End Class
