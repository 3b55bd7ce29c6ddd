Option Compare Text

Namespace XLS
''' <summary>
''' 报表中的一个工作表。每个属性都直接作用于所包装的 XLSheet。
''' </summary>
Public Class Sheet

#Region "变量"

    ''' <summary>
    ''' The wrapped sheet; every property below builds its wrapper from it.
    ''' </summary>
    Private _sheet As C1.C1Excel.XLSheet

#End Region

#Region "声明"

    Friend Sub New(ByVal Sheet As C1.C1Excel.XLSheet)
        Me._sheet = Sheet

    End Sub

#End Region

#Region "属性"

    ''' <summary>
    ''' 返回指定行列处的单元格。
    ''' </summary>
    Default Public ReadOnly Property Cells(ByVal RowIndex As Integer, ByVal ColumnIndex As Integer) As Cell
        Get
            ' A new Cell is built on every read, so two reads of the same position give two
            ' distinct objects; compare cells by what they hold, not by reference.
            Return New Cell(_sheet, RowIndex, ColumnIndex)
        End Get
    End Property

    ''' <summary>
    ''' 获取工作表的行集合。
    ''' </summary>
    Public ReadOnly Property Rows() As RowCollection
        Get
            ' Rows, Cols and PrintSetting likewise return a fresh wrapper on each call, over the
            ' sheet's own collection or settings.
            Return New RowCollection(_sheet.Rows)
        End Get
    End Property

    ''' <summary>
    ''' 获取工作表的列集合。
    ''' </summary>
    Public ReadOnly Property Cols() As ColColection
        Get
            Return New ColColection(_sheet.Columns)
        End Get
    End Property

    ''' <summary>
    ''' 获取工作表的打印设置。
    ''' </summary>
    Public ReadOnly Property PrintSetting() As PrintSetting
        Get
            Return New PrintSetting(_sheet.PrintSettings)
        End Get
    End Property

#End Region

End Class
End Namespace
