Option Compare Text

Partial Public Class DataCol

    ''' <summary>
    ''' 附件的种类：文件列、图片列，或不是附件列（None）
    ''' </summary>
    Friend ReadOnly Property AttachKind() As ExtendColumnTypeEnum
        Get
            ' This is the stored extended column type, returned as is.
            Return _extendColumnType
        End Get
    End Property

    ''' <summary>
    ''' 附件的存放文件夹：附件文件夹中以存放目录命名的文件夹，未设存放目录时为附件文件夹本身
    ''' </summary>
    Friend ReadOnly Property AttachFolder() As String
        Get
            ' With a storage folder set, it is combined under AttachPath. Example: folder "docs"
            ' gives AttachPath\docs.
            If String.IsNullOrEmpty(_defaultFolder) Then Return GlobalProperties.AttachPath
            Return IO.Path.Combine(GlobalProperties.AttachPath, _defaultFolder)
        End Get
    End Property

    ''' <summary>
    ''' 增加附件时是否复制到附件文件夹：除非设为False，都复制
    ''' </summary>
    Friend ReadOnly Property CopiesAttachFile() As Boolean
        Get
            ' Any value other than FalseString, including an unset value, means the file is
            ' copied.
            Return _autoCopyAttachFile <> BooleanEnum.FalseString
        End Get
    End Property

    ''' <summary>
    ''' 删除附件时是否删除附件文件夹中的文件：只在设为True时删除
    ''' </summary>
    Friend ReadOnly Property DeletesAttachFile() As BooleanEnum
        Get
            ' The raw enum is returned, and callers compare it with True themselves.
            Return _autoDeleteAttachFile
        End Get
    End Property

    ''' <summary>
    ''' 选择附件时使用的文件类型筛选：设了文件类型筛选时用它，图片列用图片文件类型，否则为所有文件
    ''' </summary>
    Friend ReadOnly Property AttachFilter() As String
        Get
            ' Precedence: an explicit filter, then the image extensions for image columns, then
            ' all files.
            If Not String.IsNullOrEmpty(_fileFilter) Then Return _fileFilter
            If _extendColumnType = ExtendColumnTypeEnum.Image Then Return FriendProperties.ImageFileExtensions
            Return "All files (*.*)|*.*"
        End Get
    End Property

    ''' <summary>
    ''' 增加附件时选择文件的起始目录（来源目录），未设时为空
    ''' </summary>
    Friend ReadOnly Property AttachSourceFolder() As String
        Get
            ' Nothing becomes an empty string, so callers need no null check.
            Return If(_sourceFolder, "")
        End Get
    End Property

    ''' <summary>
    ''' 单元格中各附件之间的多值分隔符，未设时为逗号
    ''' </summary>
    Friend ReadOnly Property AttachSeparator() As String
        Get
            ' An empty or Nothing separator both fall back to a comma.
            Return If(String.IsNullOrEmpty(_separator), ",", _separator)
        End Get
    End Property

    ''' <summary>
    ''' 远程文件列的FTP客户端：服务器地址、用户名、用户密码、UTF8编码，目录为根目录下的存放目录；不是远程文件列时为Nothing
    ''' </summary>
    Friend ReadOnly Property AttachFtp() As FTPClient
        Get
            ' Columns that are not remote get no FTP client.
            If Not _remote Then Return Nothing
            ' Each part is trimmed of slashes, and empty parts are dropped. Example: root
            ' "/files/" and folder "docs" give "files/docs"; with only a root, "files"; with
            ' neither, "".
            Dim dir As String = String.Join("/", {_rootDir, _defaultFolder}.Select(Function(d) If(d, "").Trim("/"c)).Where(Function(d) d <> ""))
            ' A new client with every operation enabled is built on each access, so changes to the
            ' column's settings take effect on the next read.
            Return New FTPClient With {.Host = _host, .Account = _account, .Password = _password, .UTF8 = _utf8, .RootDir = dir,
                                       .UploadEnabled = True, .DownloadEnabled = True, .RenameEnabled = True, .DeleteEnabled = True, .MakerDirEnabled = True}
        End Get
    End Property

    ''' <summary>
    ''' 列是否已锁定
    ''' </summary>
    Friend ReadOnly Property IsLocked() As Boolean
        Get
            Return _locked
        End Get
    End Property

End Class
