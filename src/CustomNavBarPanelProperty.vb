Option Compare Text
Imports System.ComponentModel
Public Class CustomNavBarPanelProperty

    Private panelData As NavBarPanelData

    ''' <summary>
    ''' 表单所属的导航面板 (设计窗口中选定的面板)
    ''' </summary>
    Private _panel As CustomNavBarPanel

    Friend Sub New(ByVal panel As CustomNavBarPanel)
        _panel = panel
    End Sub

    ''' <summary>
    ''' The designer saves Name and HeaderText only when they differ from the empty string. Name is
    ''' the panel's name, HeaderText its caption (the text of its tab in the nav bar stand-in).
    ''' </summary>
    <DefaultValue("")> _
    Public Property Name As String
        Get
            Return _panel.Name
        End Get
        Set(ByVal value As String)
            _panel.Name = value
        End Set
    End Property

    <DefaultValue("")> _
    Public Property HeaderText As String
        Get
            Return _panel.Text
        End Get
        Set(ByVal value As String)
            _panel.Text = value
        End Set
    End Property

    Public Property ButtonText As String

    Public Property ButtonImageFile As String

    Public Property ButtonSmallImageFile As String

End Class
