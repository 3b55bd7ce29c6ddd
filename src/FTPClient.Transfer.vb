Imports System.Net

Partial Public Class FTPClient

#Region "设置"
    ''' <summary>
    ''' 服务器地址，可带端口，如 127.0.0.1:2121
    ''' </summary>
    Public Property Host() As String
        Get
            Return _Host
        End Get
        Set(ByVal value As String)
            _Host = value
        End Set
    End Property

    ''' <summary>
    ''' 用户名，为空时匿名登录
    ''' </summary>
    Public Property Account() As String
        Get
            Return _Account
        End Get
        Set(ByVal value As String)
            _Account = value
        End Set
    End Property

    ''' <summary>
    ''' Stored for Request, which sends it only when Account is non-empty.
    ''' </summary>
    Public WriteOnly Property Password() As String
        Set(ByVal value As String)
            _Pass = value
        End Set
    End Property

    ''' <summary>
    ''' 服务器以UTF8编码列出文件名；为False时按系统默认编码读
    ''' </summary>
    Public WriteOnly Property UTF8() As Boolean
        Set(ByVal value As Boolean)
            ' Chooses the decoder ListDirectory uses for the listing stream; False means
            ' Encoding.Default.
            _UTF8 = value
        End Set
    End Property

    ''' <summary>
    ''' 管理窗口打开时所在的目录
    ''' </summary>
    Public Property RootDir() As String
        Get
            Return _RootDir
        End Get
        Set(ByVal value As String)
            _RootDir = value
        End Set
    End Property

    ''' <summary>
    ''' 超时毫秒数，0 为默认值
    ''' </summary>
    Public Property TimeOut() As Integer
        Get
            Return _TimeOut
        End Get
        Set(ByVal value As Integer)
            ' Only positive values reach the request, so zero or a negative number keeps the
            ' FtpWebRequest default timeout.
            _TimeOut = value
        End Set
    End Property

    Public WriteOnly Property UploadEnabled() As Boolean
        Set(ByVal value As Boolean)
            _UploadEnabled = value
        End Set
    End Property

    Public WriteOnly Property DownloadEnabled() As Boolean
        Set(ByVal value As Boolean)
            _DownloadEnabled = value
        End Set
    End Property

    Public WriteOnly Property RenameEnabled() As Boolean
        Set(ByVal value As Boolean)
            _RenameEnabled = value
        End Set
    End Property

    Public WriteOnly Property DeleteEnabled() As Boolean
        Set(ByVal value As Boolean)
            _DeleteEnabled = value
        End Set
    End Property

    ''' <summary>
    ''' 按各项允许设置启用管理窗口的按钮
    ''' </summary>
    Friend Sub EnableButtons(ByVal frm As frmFTPDialog)
        ' Copies the stored flags onto the dialog's buttons one to one, so the flags must be set
        ' before this runs to take effect.
        frm.btnUpload.Enabled = _UploadEnabled
        frm.btnDownload.Enabled = _DownloadEnabled
        frm.btnRename.Enabled = _RenameEnabled
        frm.btnDelete.Enabled = _DeleteEnabled
        frm.btnMakeDir.Enabled = _MakerDir
    End Sub
#End Region

#Region "传输"
    ''' <summary>
    ''' 打开选择文件窗口，返回所选服务器文件的路径；取消时返回空字符串
    ''' </summary>
    Public Function SelectFile() As String
        ' The dialog receives this client, and on OK its _selectedFile field becomes the result.
        Using frm As New frmFTPSelectFile(Me)
            If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then Return frm._selectedFile
        End Using
        Return ""
    End Function

    Private Function Request(ByVal path As String, ByVal method As String) As FtpWebRequest
        Dim r As FtpWebRequest = CType(WebRequest.Create("ftp://" & _Host & "/" & path.TrimStart("/"c)), FtpWebRequest)
        r.Method = method
        ' A Nothing or empty account switches to anonymous login with the conventional anonymous@
        ' password, and the stored password is not sent.
        If String.IsNullOrEmpty(_Account) Then
            r.Credentials = New NetworkCredential("anonymous", "anonymous@")
        Else
            r.Credentials = New NetworkCredential(_Account, _Pass)
        End If
        If _TimeOut > 0 Then r.Timeout = _TimeOut
        ' Passive mode is forced for every request, so the client opens the data connection to the
        ' server.
        r.UsePassive = True
        Return r
    End Function

    ''' <summary>
    ''' Used for commands that carry no data; the response is fetched only to run the command and
    ''' turn a server error into an exception, then it is closed.
    ''' </summary>
    Private Sub Execute(ByVal path As String, ByVal method As String, Optional ByVal renameTo As String = Nothing)
        Dim r As FtpWebRequest = Request(path, method)
        ' RenameTo is set only by Rename, and the other callers leave it Nothing.
        If renameTo IsNot Nothing Then r.RenameTo = renameTo
        r.GetResponse().Close()
    End Sub

    ''' <summary>
    ''' 列出服务器目录 dir 中的文件和子目录：名称、类型（目录/文件）和大小
    ''' </summary>
    Public Function ListDirectory(ByVal dir As String) As System.Data.DataTable
        Dim t As New System.Data.DataTable("Files")
        t.Columns.Add("名称", GetType(String))
        t.Columns.Add("类型", GetType(String))
        t.Columns.Add("大小", GetType(Long))
        ' A single trailing slash is forced so the directory itself is listed: pub, pub/ and pub//
        ' all become pub/, and / becomes the server root.
        Using response As WebResponse = Request(dir.TrimEnd("/"c) & "/", WebRequestMethods.Ftp.ListDirectoryDetails).GetResponse
            Using reader As New IO.StreamReader(response.GetResponseStream, If(_UTF8, System.Text.Encoding.UTF8, System.Text.Encoding.Default))
                Do
                    Dim line As String = reader.ReadLine
                    If line Is Nothing Then Exit Do
                    '如 drwxr-xr-x 1 owner group 4096 Jan 01 12:00 名称
                    Dim parts As String() = line.Split(New Char() {" "c}, 9, StringSplitOptions.RemoveEmptyEntries)
                    ' Lines with fewer than nine fields, such as a two-field total line, are
                    ' skipped, along with the . and .. entries.
                    If parts.Length < 9 OrElse parts(8) = "." OrElse parts(8) = ".." Then Continue Do
                    ' Only a leading d in the permission field marks a directory; every other
                    ' entry is listed as a file.
                    t.Rows.Add(parts(8), If(parts(0).StartsWith("d"), "目录", "文件"), CLng(parts(4)))
                Loop
            End Using
        End Using
        Return t
    End Function

    ''' <summary>
    ''' 把本地文件上传到服务器目录 dir
    ''' </summary>
    Public Sub Upload(ByVal localFile As String, ByVal dir As String)
        ' The remote name is the local file name appended to dir, so C:\tmp\a.txt uploaded to pub/
        ' goes to pub/a.txt.
        Dim r As FtpWebRequest = Request(dir.TrimEnd("/"c) & "/" & IO.Path.GetFileName(localFile), WebRequestMethods.Ftp.UploadFile)
        Using stream As IO.Stream = r.GetRequestStream
            ' The whole file is read into memory before anything is written to the request stream.
            Dim data As Byte() = IO.File.ReadAllBytes(localFile)
            stream.Write(data, 0, data.Length)
        End Using
        ' Closing the request stream ends the transfer, and the response is then read so that a
        ' server error surfaces as an exception.
        r.GetResponse().Close()
    End Sub

    ''' <summary>
    ''' 把服务器文件 path 下载为本地文件 localFile
    ''' </summary>
    Public Sub Download(ByVal path As String, ByVal localFile As String)
        Using response As WebResponse = Request(path, WebRequestMethods.Ftp.DownloadFile).GetResponse
            ' File.Create overwrites an existing local file, and both streams are closed before
            ' the response.
            Using source As IO.Stream = response.GetResponseStream, target As IO.FileStream = IO.File.Create(localFile)
                source.CopyTo(target)
            End Using
        End Using
    End Sub

    Public Sub Rename(ByVal path As String, ByVal newName As String)
        Execute(path, WebRequestMethods.Ftp.Rename, newName)
    End Sub

    ''' <summary>
    ''' 删除服务器上的文件；isDirectory 为 True 时删除（空）目录
    ''' </summary>
    Public Sub Delete(ByVal path As String, Optional ByVal isDirectory As Boolean = False)
        ' The flag picks between the RemoveDirectory and DeleteFile commands, and both run through
        ' Execute with the same credentials and timeout.
        Execute(path, If(isDirectory, WebRequestMethods.Ftp.RemoveDirectory, WebRequestMethods.Ftp.DeleteFile))
    End Sub

    Public Sub MakeDir(ByVal path As String)
        Execute(path, WebRequestMethods.Ftp.MakeDirectory)
    End Sub
#End Region

End Class
