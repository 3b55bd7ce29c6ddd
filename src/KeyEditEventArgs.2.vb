''' <summary>
''' Key event data for grid editing that copies only KeyData from the original KeyEventArgs. It
''' keeps the table, column, row and RecordGrid given to the constructor and exposes each through a
''' read-only property. The constructor takes the column before the row, so callers must pass them
''' in that order.
''' </summary>
Public Class KeyEditEventArgs
    Inherits System.Windows.Forms.KeyEventArgs

#Region "封装字段"
    Private myTable As Table
    Private myRow As Row
    Private myCol As Col
#End Region

#Region "事件变化"

    Public Sub New(ByVal Data As System.Windows.Forms.KeyEventArgs, ByVal theTable As Table, ByVal theCol As Col, ByVal theRow As Row, ByVal theGrid As WinForm.RecordGrid)
        MyBase.New(Data.KeyData)
        myTable = theTable
        myCol = theCol
        myRow = theRow
        mygrid = theGrid
    End Sub
#End Region

#Region "事件属性"
    Public ReadOnly Property Table() As Table
        Get
            Return myTable
        End Get
    End Property

    Public ReadOnly Property Row() As Row
        Get
            Return myRow
        End Get
    End Property

    Public ReadOnly Property Col() As Col
        Get
            Return myCol
        End Get
    End Property

    Private mygrid As WinForm.RecordGrid

    Public ReadOnly Property RecordGrid() As WinForm.RecordGrid
        Get
            Return mygrid
        End Get
    End Property

#End Region

End Class
