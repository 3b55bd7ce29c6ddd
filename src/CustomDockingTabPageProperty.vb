''' <summary>
''' No grid attributes are declared, so no PropertyOrder or DisplayName applies here. The sheet of a
''' docking tab page selected in the design window: its values are the page's.
''' </summary>
Public Class CustomDockingTabPageProperty
    Private _Settings As TabPageSettings

    ''' <summary>
    ''' 表单所属的页面
    ''' </summary>
    Private _page As CustomDockingTabPage

    Friend Sub New(ByVal page As CustomDockingTabPage)
        _page = page
    End Sub

    Public Property Text() As String
        Get
            Return _page.Text
        End Get
        Set(ByVal value As String)
            _page.Text = value
        End Set
    End Property

    Public Property Name() As String
        Get
            Return _page.Name
        End Get
        Set(ByVal value As String)
            _page.Name = value
        End Set
    End Property

    Public Property ImageFile() As String
        Get
            Return _page.ImageFile
        End Get
        Set(ByVal value As String)
            _page.ImageFile = value
        End Set
    End Property

End Class
