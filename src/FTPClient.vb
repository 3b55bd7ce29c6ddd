''' <summary>
''' Holds FTP connection settings and per-operation permission flags, but only directory creation
''' can be set from outside. OpenManager passes this instance to a modal frmFTPDialog and disposes
''' the dialog once ShowDialog returns.
''' </summary>
Public Class FTPClient
    Private _Host As String
    Private _Account As String
    Private _RootDir As String
    Private _TimeOut As Integer
    Private _Pass As String
    Private _ShowUI As Boolean
    Private _UTF8 As Boolean
    Private _UploadEnabled As Boolean
    Private _DownloadEnabled As Boolean
    Private _RenameEnabled As Boolean
    Private _MakerDir As Boolean
    Private _DeleteEnabled As Boolean

    Public WriteOnly Property MakerDirEnabled() As Boolean
        Set(ByVal Value As Boolean)
            _MakerDir = Value
        End Set
    End Property

    ''' <summary>
    ''' 打开FTP管理窗口，按本客户端的设置管理文件
    ''' </summary>
    Public Sub OpenManager()
        Using frm As New frmFTPDialog(Me)
            frm.ShowDialog()
        End Using
    End Sub
End Class
