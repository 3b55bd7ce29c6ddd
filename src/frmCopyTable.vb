Option Compare Text

Public Class frmCopyTable

    ''' <summary>
    ''' InitializeComponent creates the designer controls, so it must run before any of them is
    ''' used.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
