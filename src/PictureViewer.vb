Partial Public Class PictureViewer

    Private ImageFileList As List(Of String)

    Private mReadOnly As BooleanEnum
    Private _ImageFiles As String
    Private localReadOnly As Boolean
    Private mOffsetX As Integer
    Private mOffsetY As Integer
    Private mImageIndex As Integer
    Friend BuildIn As Boolean

    ''' <summary>
    ''' This field is Friend, so code in the assembly can assign it directly without going through
    ''' the FTPclient setter.
    ''' </summary>
    Friend _FTPClient As FTPClient
    Private WithEvents bdm As Binding

    ''' <summary>
    ''' Only the sender is passed, so handlers read SelectedItem for the new value.
    ''' </summary>
    Public Event SelectedItemChanged(ByVal sender As Object)

    Private ReadOnly Property bd As Binding

    Friend Property FTPclient As FTPClient
        Get
            Return _FTPClient
        End Get
        Set(ByVal value As FTPClient)
            _FTPClient = value
        End Set
    End Property

    Private ReadOnly Property bm As BindingManagerBase

    ''' <summary>
    ''' The property is write-only and stores into mReadOnly, not localReadOnly.
    ''' </summary>
    Public WriteOnly Property [ReadOnly]() As BooleanEnum
        Set(ByVal value As BooleanEnum)
            mReadOnly = value
        End Set
    End Property

    Public Property SizeMode As System.Windows.Forms.PictureBoxSizeMode

    Public ReadOnly Property ImageFiles As String
        Get
            Return _ImageFiles
        End Get
    End Property

    Friend ReadOnly Property SelectedItem As String

    Friend ReadOnly Property DataColumn As DataCol

    Private ReadOnly Property Table As Table

    ''' <summary>
    ''' FTPclient must be assigned before this runs, or the call fails with NullReferenceException.
    ''' </summary>
    Private Sub OpenFtpManager(ByVal sender As Object, ByVal e As System.EventArgs)
        FTPclient.OpenManager()
    End Sub

End Class
