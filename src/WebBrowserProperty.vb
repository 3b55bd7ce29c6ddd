Imports System.ComponentModel
Imports System.Windows.Forms

Class WebBrowserProperty
    Inherits ControlPropertyBase

    ''' <summary>
    ''' Browser that receives every Address assignment; it must be set before Address is written.
    ''' </summary>
    Private browser As CustomWebBrowser


    <DefaultValue(2)> _
    <System.ComponentModel.MergableProperty(True)> _
    <PropertyOrder(2.1)> _
    <System.ComponentModel.Category("基本")> _
    <DisplayName("地址")> _
    Public Property Address() As String
        Get
            Return Me.addressValue
        End Get
        Set(ByVal Value As String)
            ' Stored before forwarding, so the getter returns the new value even if the browser
            ' assignment fails.
            Me.addressValue = Value
            Me.browser.Address = Value
        End Set
    End Property

    Private addressValue As String

End Class
