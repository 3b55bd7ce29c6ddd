' A black label used as a drag handle for resizing. A left-button press on a frmChild records the
' press point, the sizes of the form's SelctedLLines and an undo step. Each later move, and the
' release, raises ResizeControl with the total offset from the press point, so handlers decide how
' to apply it. The release ends the drag, adds the undo step only if the offset is nonzero, and
' redraws the form's selection.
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
    ''' Records this handle's own size at the moment of the press.
    ''' </summary>
    Private _defaultSize As Size
    ''' <summary>
    ''' True only between a left-button press on a frmChild and the release, so moves and releases
    ''' without a started drag raise nothing.
    ''' </summary>
    Private _CanCancel As Boolean
#End Region

#Region " Properties "
    ''' <summary>
    ''' 移动方向
    ''' </summary>
    Private WriteOnly Property Direction() As SizerDirection
        Set(ByVal value As SizerDirection)
            _Direction = value
        End Set
    End Property

#End Region

#Region " Mouse "
    ''' <summary>
    ''' 开始调整时各选择的控件的大小
    ''' </summary>
    Friend StartSizes As New List(Of Size)

    Public Sub New()
        Me.BackColor = Color.Black
        Me.Cursor = Cursors.SizeNWSE
        Direction = SizerDirection.RightBottom
    End Sub

    ''' <summary>
    ''' 按下: 记下起点和各控件的大小 (撤消时用)
    ''' </summary>
    Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
        MyBase.OnMouseDown(e)
        Dim form As frmChild = TryCast(Me.FindForm(), frmChild)
        If form Is Nothing OrElse e.Button <> MouseButtons.Left Then Return
        StartPoint = e.Location
        Offset = Point.Empty
        ' Taken before any resizing so that undo restores the "Size" values the selected items had
        ' at the press.
        Properties = New PropertyChangedInfo("Size", form.SelctedLLines.ToArray)
        StartSizes = form.SelctedLLines.Select(Function(h) h.Size).ToList
        _defaultSize = Me.Size
        _CanCancel = True
    End Sub

    Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
        MyBase.OnMouseMove(e)
        If _CanCancel Then ResizeTo(e)
    End Sub

    Private Sub ResizeTo(ByVal e As MouseEventArgs)
        ' The offset is measured from the press point, not from the previous move; e.g. press at
        ' (5,5) and move to (12,3) gives (7,-2).
        Offset = New Point(e.X - StartPoint.X, e.Y - StartPoint.Y)
        ' For Left or Right, the example becomes (7,0). The constructor sets RightBottom, so
        ' neither axis is zeroed unless Direction changes.
        If _Direction = SizerDirection.Left OrElse _Direction = SizerDirection.Right Then Offset.Y = 0
        If _Direction = SizerDirection.Top OrElse _Direction = SizerDirection.Bottom Then Offset.X = 0
        RaiseEvent ResizeControl(Me, Offset)
    End Sub

    ''' <summary>
    ''' 放开: 有改动时记下撤消步骤
    ''' </summary>
    Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
        MyBase.OnMouseUp(e)
        If Not _CanCancel Then Return
        ResizeTo(e)
        _CanCancel = False
        Dim form As frmChild = CType(Me.FindForm(), frmChild)
        ' A drag that returns to its start point leaves Offset empty and adds no undo step.
        If Offset <> Point.Empty Then form.AddUndo(Properties)
        form.ShowSelection()
    End Sub
#End Region

End Class

''' <summary>
''' 调整尺寸事件的处理函数: 参数是鼠标的偏移量
''' </summary>
Friend Delegate Sub ResizeControlEventHandler(ByVal sender As Object, ByVal offset As Point)
