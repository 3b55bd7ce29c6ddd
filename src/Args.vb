' Supplies event-argument and helper types for a table and form library. The key argument classes
' wrap standard WinForms key data and add the context that raised the event: a table, the row and
' column being edited, or a form. A handler can read that context and stop default key handling
' with one Cancel setter. The enumerator classes route the interface Reset and Dispose methods to
' assembly-internal versions, and the relation class adds cascade and path settings to
' DataRelation.
Option Compare Text
Imports System.Drawing
Imports System.ComponentModel
Imports System
Imports System.Runtime.CompilerServices
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
#Region "键事件"    
''' <summary>
''' The table is captured at construction and is exposed read-only afterwards.
''' </summary>
Public Class KeyEventArgs
    Inherits System.Windows.Forms.KeyEventArgs
    <DebuggerStepThrough()> _
    Public Sub New(ByVal keyData As Keys, ByVal table As Table)
        MyBase.New(keyData)
        Me.mTable = table
    End Sub
    Public ReadOnly Property Table() As Table
        Get
            Return Me.mTable
        End Get
    End Property
    '键盘事件中，调用此函数来取消默认的键盘事件
    Private mTable As Table
    ''' <summary>
    ''' Setting True makes both Handled and SuppressKeyPress true, so the control skips its own
    ''' handling and no KeyPress event follows. Setting False clears both.
    ''' </summary>
    Public WriteOnly Property Cancel() As Boolean
        Set(ByVal Value As Boolean)
            Me.Handled = Value
            Me.SuppressKeyPress = Value
        End Set
    End Property
End Class
''' <summary>
''' 表格编辑时事件参数
''' </summary>
Public Class KeyEditEventArgs
    Inherits System.Windows.Forms.KeyEventArgs
    ''' <summary>
    ''' The table, column and row are fixed when the event is created, so a handler sees the cell
    ''' being edited at that moment.
    ''' </summary>
    <DebuggerStepThrough()> _
    Public Sub New(ByVal keyData As Keys, ByVal table As Table, ByVal col As col, ByVal row As row)
        MyBase.New(keyData)
        Me.mTable = table
        Me.mCol = col
        Me.mRow = row
    End Sub
    Public ReadOnly Property Table() As Table
        Get
            Return Me.mTable
        End Get
    End Property
    ''' <summary>
    ''' 返回当前编辑的行
    ''' </summary>
    Public ReadOnly Property Row() As Row
        Get
            Return Me.mRow
        End Get
    End Property
    ''' <summary>
    ''' 返回当前编辑列
    ''' </summary>
    Public ReadOnly Property Col() As Col
        Get
            Return Me.mCol
        End Get
    End Property
    Private mTable As Table
    Private mRow As row
    Private mCol As col
End Class
#End Region

#Region "ADOX专用"
<EditorBrowsable(EditorBrowsableState.Never)> _
Partial Friend Class ADOXColumnEnumerator
    Implements System.Collections.Generic.IEnumerator(Of ADOXColumn)

    Private mIndex As Integer

    ''' <summary>
    ''' A value of -1 puts the cursor before the first item, which is the position IEnumerator
    ''' requires after a reset.
    ''' </summary>
    Friend Sub Reset()
        Me.mIndex = -1
    End Sub

    ''' <summary>
    ''' This explicit interface implementation forwards to the Friend Reset, so internal callers and
    ''' interface callers share one path.
    ''' </summary>
    Private Sub System_Collections_IEnumerator_Reset() Implements System.Collections.IEnumerator.Reset
        Me.Reset()
    End Sub

    ''' <summary>
    ''' Runs the disposing overload with True, then suppresses finalization so the finalizer does
    ''' not repeat the cleanup.
    ''' </summary>
    Friend Sub Dispose()
        Me.Dispose(True)
        System.GC.SuppressFinalize(Me)
    End Sub

    Private Sub System_IDisposable_Dispose() Implements System.IDisposable.Dispose
        Me.Dispose()
    End Sub
End Class


<EditorBrowsable(EditorBrowsableState.Never)> _
Partial Friend Class ADOXTableEnumerator
    Implements System.Collections.Generic.IEnumerator(Of ADOXDataTable)

    Private mIndex As Integer

    ''' <summary>
    ''' Follows the same before-the-first-item rule as the column enumerator.
    ''' </summary>
    Friend Sub Reset()
        Me.mIndex = -1
    End Sub

    Private Sub System_Collections_IEnumerator_Reset() Implements System.Collections.IEnumerator.Reset
        Me.Reset()
    End Sub

    ''' <summary>
    ''' Follows the same order as the column enumerator: release with True, then suppress
    ''' finalization.
    ''' </summary>
    Friend Sub Dispose()
        Me.Dispose(True)
        System.GC.SuppressFinalize(Me)
    End Sub

    Private Sub System_IDisposable_Dispose() Implements System.IDisposable.Dispose
        Me.Dispose()
    End Sub
End Class
#End Region

#Region "fxDataRelation"
<EditorBrowsable(EditorBrowsableState.Never)> _
Partial Friend Class fxDataRelation
    Inherits DataRelation
    Private mDataRow As DataRow
    Private mCascadeDelete As Boolean
    Private mCascadeUpdate As Boolean
    ''' <summary>
    ''' The cascade and path settings can only be written from outside and are held in these private
    ''' fields.
    ''' </summary>
    Private mRelationPath As RelationPathEnum
    Friend ReadOnly Property DataRow() As DataRow
        Get
            Return Me.mDataRow
        End Get
    End Property
    Public WriteOnly Property CascadeDelete() As Boolean
        Set(ByVal value As Boolean)
            Me.mCascadeDelete = value
        End Set
    End Property
    Public WriteOnly Property CascadeUpdate() As Boolean
        Set(ByVal value As Boolean)
            Me.mCascadeUpdate = value
        End Set
    End Property
    Public WriteOnly Property RelationPath() As RelationPathEnum
        Set(ByVal value As RelationPathEnum)
            Me.mRelationPath = value
        End Set
    End Property
End Class
#End Region

#Region "Form"
''' <summary>
''' 控件键事件。
''' </summary>
<ComVisible(False)> _
<EditorBrowsable(EditorBrowsableState.Never)> _
Public Class ControlKeyEventArgs
    Inherits System.Windows.Forms.KeyEventArgs
    ''' <summary>
    ''' The form whose control raised the key event is stored once and read back through Form.
    ''' </summary>
    <DebuggerStepThrough()> _
    Public Sub New(ByVal keyData As Keys, ByVal form As Evvivia.WinForm.Form)
        MyBase.New(keyData)
        Me.mForm = form
    End Sub

    Public ReadOnly Property Form() As Evvivia.WinForm.Form
        Get
            Return Me.mForm
        End Get
    End Property
    ' 键盘事件中，调用此函数来取消默认的键盘事件
    Private mForm As Evvivia.winform.Form
    ''' <summary>
    ''' Works as in the table version: True sets both Handled and SuppressKeyPress, which stops
    ''' default handling and the KeyPress event.
    ''' </summary>
    Public WriteOnly Property Cancel() As Boolean
        Set(ByVal Value As Boolean)
            Me.Handled = Value
            Me.SuppressKeyPress = Value
        End Set
    End Property
End Class
''' <summary>
''' 控件鼠标事件参数
''' </summary>
<ComVisible(False)> _
<EditorBrowsable(EditorBrowsableState.Never)> _
Partial Public Class ControlMouseEventArgs
    Inherits MouseEventArgs
End Class


#End Region
