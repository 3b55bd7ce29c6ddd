''' <summary>
''' 快捷键使用的事件参数
''' </summary>
Public Class KeyEventArgs
    Inherits System.Windows.Forms.KeyEventArgs
    Private tb As Table


    Friend Sub New(ByVal tb As Table)
        ' Keys.None gives an argument with no key, for callers that only need the table.
        MyBase.New(Keys.None)
        Me.tb = tb
    End Sub
    Friend Sub New(ByVal key As System.Windows.Forms.KeyEventArgs, ByVal tb As Table)
        ' Only KeyData is taken from key. Its Handled and SuppressKeyPress are not copied, so
        ' cancelling here does not change key.
        MyBase.New(key.KeyData)
        Me.tb = tb
    End Sub

    ''' <summary>
    ''' 对象所属的表
    ''' </summary>
    Public ReadOnly Property Table() As Table
        Get
            Return tb
        End Get
    End Property

    ''' <summary>
    ''' 取消事件
    ''' </summary>
    Public WriteOnly Property Cancel() As Boolean
        Set(ByVal value As Boolean)
            ' Handled alone does not stop the KeyPress that follows a KeyDown.
            ' SuppressKeyPress is also set so cancelling blocks the character too. Passing
            ' False clears both.
            Me.Handled = value
            Me.SuppressKeyPress = value
        End Set
    End Property

End Class

'''<exclude/>
Public Class KeyEditEventArgs
    Inherits System.Windows.Forms.KeyEventArgs
    Private tb As Table
    Private _Row As Row
    Private _col As Col

    Friend Sub New(ByVal tb As Table, ByVal r As Row, ByVal c As Col)
        MyBase.New(Keys.None)
        Me.tb = tb
        Me._Row = r
        Me._col = c
    End Sub
    Friend Sub New(ByVal key As KeyEventArgs, ByVal tb As Table, ByVal r As Row, ByVal c As Col)
        ' As in KeyEventArgs, only KeyData is copied, so Handled on key is not affected.
        MyBase.New(key.KeyData)
        Me.tb = tb
        Me._Row = r
        Me._col = c
    End Sub
    ''' <summary>
    ''' 对象所属的表
    ''' </summary>
    Public ReadOnly Property Table() As Table
        Get
            Return tb
        End Get
    End Property

    ''' <summary>
    ''' 获取单元格所处的行
    ''' </summary>
    Public ReadOnly Property Row() As Row
        Get
            Return _Row
        End Get
    End Property

    ''' <summary>
    ''' 获取单元格所处的列
    ''' </summary>
    Public ReadOnly Property Col() As Col
        Get
            Return _col
        End Get
    End Property
End Class

Friend Class ADOXColumnEnumerator
    Implements System.Collections.Generic.IEnumerator(Of ADOXColumn)

    Private _currentIndex As Integer = -1
    Private _currentObject As ADOXColumn
    Private _source As ADOXColumns
    Private disposed As Boolean = False


    Friend Sub New(ByVal ts As ADOXColumns)
        Me._source = ts
    End Sub


    Friend Sub Dispose() Implements System.IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' The flag makes repeated Dispose calls do nothing. With disposing False the flag is
        ' set but _source is kept.
        If (Not Me.disposed) Then
            If disposing Then
                ' Release managed resources.
                _source = Nothing
            End If
            Me.disposed = True
        End If
    End Sub

#Region " IEnumerator<ADOXColumn> Members "

    ''' <summary>
    ''' Gets the element in the collection at the current position of the enumerator.
    ''' </summary>
    Public ReadOnly Property Current() As ADOXColumn Implements System.Collections.Generic.IEnumerator(Of ADOXColumn).Current
        Get
            Return _currentObject
        End Get
    End Property

#End Region

#Region " IEnumerator Members "

    Private ReadOnly Property IEnumerator_Current() As Object Implements System.Collections.IEnumerator.Current
        Get
            Return _currentObject
        End Get
    End Property

    ''' <summary>
    ''' Advances the enumerator to the next element of the collection.
    ''' </summary>
    ''' <returns>true if the enumerator was successfully advanced to the next element; 
    ''' false if the enumerator has passed the end of the collection.</returns>
    Public Function MoveNext() As Boolean Implements System.Collections.IEnumerator.MoveNext
        ' Count is read on every call, so the bound follows the current collection size. With
        ' Count 3 the index goes -1, 0, 1, 2 and stops at 2 because 2 < 2 is false. With Count
        ' 0 the bound is -1 and the first call returns False. Calling this after Dispose
        ' fails, because _source is then Nothing.
        Dim hasNext As Boolean = (_currentIndex < _source.Count - 1)
        If hasNext Then
            _currentIndex += 1
            _currentObject = _source.Item(_currentIndex)
        End If
        ' When this returns False, _currentObject is left unchanged, so Current still returns
        ' the last element (or Nothing if there was none).
        Return hasNext
    End Function

    ''' <summary>
    ''' Sets the enumerator to its initial position, which is before the first element in the collection.
    ''' </summary>
    Friend Sub Reset() Implements System.Collections.IEnumerator.Reset
        ' Only the index is reset. Current keeps returning the previous element until the next
        ' successful MoveNext.
        _currentIndex = -1
    End Sub

#End Region

End Class

Friend Class ADOXTableEnumerator
    Implements System.Collections.Generic.IEnumerator(Of ADOXDataTable)

    Private _currentIndex As Integer = -1
    Private _currentObject As ADOXDataTable

    Private _source As ADOXTables
    Private disposed As Boolean = False


    Friend Sub New(ByVal ts As ADOXTables)
        Me._source = ts
    End Sub


    Friend Sub Dispose() Implements System.IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If (Not Me.disposed) Then
            If disposing Then
                ' Release managed resources.
                _source = Nothing
            End If
            Me.disposed = True
        End If
    End Sub

#Region " IEnumerator<ADOXDataTable> Members "

    ''' <summary>
    ''' Gets the element in the collection at the current position of the enumerator.
    ''' </summary>
    Public ReadOnly Property Current() As ADOXDataTable Implements System.Collections.Generic.IEnumerator(Of ADOXDataTable).Current
        Get
            Return _currentObject
        End Get
    End Property

#End Region

#Region " IEnumerator Members "

    Private ReadOnly Property IEnumerator_Current() As Object Implements System.Collections.IEnumerator.Current
        Get
            Return _currentObject
        End Get
    End Property

    ''' <summary>
    ''' Advances the enumerator to the next element of the collection.
    ''' </summary>
    ''' <returns>true if the enumerator was successfully advanced to the next element; 
    ''' false if the enumerator has passed the end of the collection.</returns>
    Public Function MoveNext() As Boolean Implements System.Collections.IEnumerator.MoveNext
        ' Same bound as the column enumerator: with Count 3 the index stops at 2, and with
        ' Count 0 nothing is visited. This fails after Dispose, since _source is cleared.
        Dim hasNext As Boolean = (_currentIndex < _source.Count - 1)
        If hasNext Then
            _currentIndex += 1
            _currentObject = _source.Item(_currentIndex)
        End If
        Return hasNext
    End Function

    ''' <summary>
    ''' Sets the enumerator to its initial position, which is before the first element in the collection.
    ''' </summary>
    Friend Sub Reset() Implements System.Collections.IEnumerator.Reset
        ' _currentObject is not cleared, so Current stays on the old table until MoveNext
        ' advances.
        _currentIndex = -1
    End Sub

#End Region

End Class

Friend Class fxDataRelation
    Inherits DataRelation
    Private dr As DataRow
    Private _Cascadedelete As Boolean
    Private _Cascadeupdate As Boolean
    Private _RelationPath As RelationPathEnum

    Friend Sub New(ByVal r As DataRow, ByVal relationname As String, ByVal parentTable As ADOXDataTable, ByVal ChildrenTable As ADOXDataTable, ByVal parentClumn As DataColumn, ByVal childColumn As DataColumn, ByVal createConstraints As Boolean)
        ' The relation is built from the two columns only. If createConstraints is True, the
        ' base class creates a unique constraint on the parent column and a foreign key on the
        ' child column when the relation is added to a DataSet.
        MyBase.New(relationname, parentClumn, childColumn, createConstraints)

        ' The row holding the relation's definition is kept so it can be read back through
        ' DataRow.
        dr = r
    End Sub


    ''' <summary>
    ''' 多列关系：父表列与子表列一一对应
    ''' </summary>
    Friend Sub New(ByVal r As DataRow, ByVal relationname As String, ByVal parentColumns() As DataColumn, ByVal childColumns() As DataColumn, ByVal createConstraints As Boolean)
        MyBase.New(relationname, parentColumns, childColumns, createConstraints)
        dr = r
    End Sub

    Friend ReadOnly Property DataRow() As DataRow
        Get
            Return dr
        End Get
    End Property

    ''' <summary>
    ''' 关联方向
    ''' </summary>
    Friend ReadOnly Property Path() As RelationPathEnum
        Get
            Return _RelationPath
        End Get
    End Property
    ''' <summary>
    ''' These settings are write-only here and are stored only in this object, not in the base
    ''' relation's constraints.
    ''' </summary>
    Public WriteOnly Property CascadeDelete() As Boolean
        Set(ByVal value As Boolean)
            _Cascadedelete = value
        End Set
    End Property
    Public WriteOnly Property CascadeUpdate() As Boolean
        Set(ByVal value As Boolean)
            _Cascadeupdate = value
        End Set
    End Property
    Public WriteOnly Property RelationPath() As RelationPathEnum
        Set(ByVal value As RelationPathEnum)
            _RelationPath = value
        End Set
    End Property
End Class

''' <summary>
''' 控件按键事件使用的事件参数
''' </summary>
Public Class ControlKeyEventArgs
    Inherits System.Windows.Forms.KeyEventArgs


    Private _Form As WinForm.Form

    Friend Sub New(ByVal key As Keys, ByVal form As WinForm.Form)
        MyBase.New(key)
        _Form = form
    End Sub

    Friend Sub New(ByVal e As KeyEventArgs, ByVal form As WinForm.Form)
        ' Only KeyData is taken from e. Cancel on this object acts only on this object.
        MyBase.New(e.KeyData)
        _Form = form
    End Sub


    ''' <summary>
    ''' 控件所在的窗体
    ''' </summary>
    Public ReadOnly Property Form() As WinForm.Form
        Get
            Return _Form
        End Get
    End Property

    ''' <summary>
    ''' 取消事件
    ''' </summary>
    Public WriteOnly Property Cancel() As Boolean
        Set(ByVal value As Boolean)
            ' Both flags are set so that a cancelled key neither reaches the control nor
            ' produces a KeyPress.
            Me.Handled = value
            Me.SuppressKeyPress = value
        End Set
    End Property
End Class

''' <summary>
''' 控件鼠标事件使用的事件参数
''' </summary>
Public Class ControlMouseEventArgs
    Inherits System.Windows.Forms.MouseEventArgs

    Friend Sub New(ByVal e As MouseEventArgs)
        ' The button, click count, position and wheel delta are copied unchanged, so X and Y
        ' stay in the coordinates of the control that raised e.
        MyBase.New(e.Button, e.Clicks, e.X, e.Y, e.Delta)
    End Sub
End Class
