Partial Friend Class SizerBox
    Inherits Label

#Region " Fields "
    ''' <summary>
    ''' 鼠标起始点
    ''' </summary>
    Private StartPoint As Point

    ''' <summary>
    ''' 鼠标偏移量
    ''' </summary>
    Private Offset As Point

    ''' <summary>
    ''' 方向
    ''' </summary>
    Private _Direction As SizerDirection


    ''' <summary>
    ''' 调整尺寸事件
    ''' </summary>
    Public Event ResizeControl As ResizeControlEventHandler

    ''' <summary>
    ''' 保存用于撤消的属性信息
    ''' </summary>
    Private Properties As PropertyChangedInfo

    ''' <summary>
    ''' _defaultSize starts as Size.Empty and _CanCancel starts as False until they are assigned.
    ''' </summary>
    Private _defaultSize As Size
    Private _CanCancel As Boolean
#End Region

#Region " Properties "
    ''' <summary>
    ''' 移动方向
    ''' </summary>
    Private WriteOnly Property Direction() As SizerDirection
        Set(ByVal value As SizerDirection)
            ' Direction is private and write-only, so only SizerBox changes it and SizerBox reads
            ' _Direction directly.
            _Direction = value
        End Set
    End Property

#End Region

End Class

''' <summary>
''' 调整尺寸事件的处理函数: 参数是鼠标的偏移量
''' </summary>
Friend Delegate Sub ResizeControlEventHandler(ByVal sender As Object, ByVal offset As Point)
