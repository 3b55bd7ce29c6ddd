Option Compare Text
Imports System.ComponentModel
Public Class CustomNavBarPanelProperty

    Private panelData As NavBarPanelData

    ''' <summary>
    ''' The designer saves Name and HeaderText only when they differ from the empty string.
    ''' </summary>
    <DefaultValue("")> _
    Public Property Name As String

    <DefaultValue("")> _
    Public Property HeaderText As String

    Public Property ButtonText As String

    Public Property ButtonImageFile As String

    Public Property ButtonSmallImageFile As String

End Class
