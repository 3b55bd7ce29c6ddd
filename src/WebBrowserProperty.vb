Imports System.ComponentModel
Imports System.Windows.Forms

Class WebBrowserProperty
    Inherits ControlPropertyBase

    Private browser As CustomWebBrowser


    <DefaultValue(2)> _
    <System.ComponentModel.MergableProperty(True)> _
    <PropertyOrder(2.1)> _
    <System.ComponentModel.Category("基本")> _
    <DisplayName("地址")> _
    Public WriteOnly Property Address() As String
        Set(ByVal Value As String)
            ' Write-only: the address is kept in addressValue, and nothing in this class reads it
            ' back.
            Me.addressValue = Value
        End Set
    End Property

    Private addressValue As String

End Class
