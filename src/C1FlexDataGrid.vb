Option Compare Text

Imports C1.Win.C1FlexGrid

Partial Public Class C1FlexDataGrid
    Inherits C1FlexGrid

    Friend Table As Table

    Friend BottomRowIndex As Integer

    Private ColumnsWidth As Integer()


    Dim _LF As LookAndFeelProperty
    Friend WriteOnly Property lf() As LookAndFeelProperty
        Set(ByVal value As LookAndFeelProperty)
            _LF = value

        End Set
    End Property

    Private WithEvents US As VisualStyleClass

    ''' <summary>
    ''' 断开相关对象的链接，以帮助垃圾回收器回收内存
    ''' </summary>
    Friend Sub Unlink()
        ' Clears the references to Table and US so they can be collected. Because US is
        ' WithEvents, setting it to Nothing also detaches its handlers.
        Table = Nothing
        US = Nothing
    End Sub

#Region "单元格编辑"


    Private Cells As Dictionary(Of C1.Win.C1FlexGrid.Column, Integer)

    Private Undo As CellUndo
    Dim Ignore As Integer
    Dim AllowEndEdit As Boolean
    Dim LastMouseClickTime As Date

#End Region


#Region "单元格编辑"

    Private Sub C1FlexDataGrid_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs)
        Me.BeforeEditCell(sender, e, Nothing)
    End Sub


    Private Sub C1FlexDataGrid_EditMouseUp(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.SetColWidth0(False)
    End Sub


    Private Sub C1FlexDataGrid_StartEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs)
        Me.StartEditCell(sender, e, Nothing)
    End Sub

#End Region


End Class
