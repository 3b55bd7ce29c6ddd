Partial Public Class FileManager

    Friend BuildIn As Boolean

    Private mReadOnly As BooleanEnum
    Private _FileString As String
    Private mFTPClient As FTPClient

    Private WithEvents bdm As Binding

    Private ReadOnly Property bd As Binding

    Private ReadOnly Property bm As BindingManagerBase

    ''' <summary>
    ''' The property is write-only: the value is kept in mReadOnly and has no getter.
    ''' </summary>
    Public WriteOnly Property [ReadOnly]() As BooleanEnum
        Set(ByVal value As BooleanEnum)
            mReadOnly = value
        End Set
    End Property

    Friend Property FTPclient As FTPClient

    Public ReadOnly Property FileString As String
        Get
            Return _FileString
        End Get
    End Property

    Private ReadOnly Property Table As Table

    Friend ReadOnly Property DataColumn As DataCol

    ''' <summary>
    ''' FTPclient is an auto-property separate from mFTPClient, and it must be assigned before this
    ''' handler runs.
    ''' </summary>
    Private Sub OpenFtpManager(ByVal sender As Object, ByVal e As System.EventArgs)
        FTPclient.OpenManager()
    End Sub

End Class
