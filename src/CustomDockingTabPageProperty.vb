''' <summary>
''' No grid attributes are declared, so no PropertyOrder or DisplayName applies here.
''' </summary>
Public Class CustomDockingTabPageProperty
    Private _Settings As TabPageSettings

    Public Property Text() As String
    Public Property Name() As String
    Public Property ImageFile() As String

End Class
