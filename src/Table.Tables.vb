Option Compare Text

''' <summary>
''' 数据表控件：结构改变（增删改列）之后的刷新
''' </summary>
Partial Public Class Table

    ''' <summary>
    ''' 本表所基于的项目数据表
    ''' </summary>
    Friend ReadOnly Property DataTable() As DataTable
        Get
            Return GlobalProperties.DataTables(BaseTable.TableName)
        End Get
    End Property

    ''' <summary>
    ''' 列增加、删除或修改之后：字段组与数据表的列对齐，表格重新生成各列
    ''' </summary>
    Friend Sub ColumnsChanged()
        DataTable.DataCols.Refresh()
        If _grid IsNot Nothing AndAlso _grid.DataSource Is _View Then
            _grid.DataSource = Nothing
            _grid.DataSource = _View
            ApplySettingsToGrid()
        End If
    End Sub
End Class

Partial Public Class Table
    ''' <summary>
    ''' 作为关系的子表：视图随上级表视图的当前行，只显示其子行
    ''' </summary>
    Friend Sub LinkParent(ByVal parent As Table, ByVal relationName As String)
        _parentTable = parent
        _View.DataSource = parent.View
        _View.DataMember = relationName
    End Sub

    ''' <summary>
    ''' 不再作为子表：视图恢复显示本表全部行
    ''' </summary>
    Friend Sub UnlinkParent()
        Dim bt As System.Data.DataTable = BaseTable
        _parentTable = Nothing
        _View.DataMember = ""
        _View.DataSource = bt
    End Sub
End Class

Partial Public Class Table
    ''' <summary>
    ''' 表格显示本表时，按表的设置决定能否编辑、增删行、调整和拖动列，按列的标题和设置显示各列
    ''' </summary>
    Friend Sub ApplySettingsToGrid()
        If _grid Is Nothing OrElse _grid.DataSource IsNot _View Then Exit Sub
        Dim s As GridSettings = DataTable.Settings
        _grid.ReadOnly = Not s.AllowEdit
        _grid.AllowUserToAddRows = s.AllowAddNew
        _grid.AllowUserToDeleteRows = s.AllowDelete
        _grid.AllowUserToResizeColumns = s.AllowResizeColumn
        _grid.AllowUserToResizeRows = s.AllowResizeRow
        _grid.AllowUserToOrderColumns = s.AllowDragColumn
        For Each c As DataGridViewColumn In _grid.Columns
            Dim dc As DataCol = DataTable.DataCols(c.DataPropertyName)
            If dc Is Nothing Then Continue For
            c.HeaderText = dc.BaseColumn.Caption
            If Not dc.HasSettings Then Continue For
            Dim cs As ColumnProperties = dc.Settings
            c.ReadOnly = Not cs.AllowEdit OrElse dc.BaseColumn.ReadOnly
            Select Case cs.TextAlign
                Case TextAlignEnum.Left : c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                Case TextAlignEnum.Center : c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                Case TextAlignEnum.Right : c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            End Select
            Select Case Type.GetTypeCode(dc.BaseColumn.DataType)
                Case TypeCode.Single, TypeCode.Double, TypeCode.Decimal
                    c.DefaultCellStyle.Format = If(cs.PercentStyle, "P", If(cs.ThousandSeparator, "N", "F")) & cs.Decimals
                Case TypeCode.DateTime
                    If cs.DateTimeFormat <> DateTimeFormatEnum.Default Then c.DefaultCellStyle.Format = {"", "d", "g", "G", "t", "T"}(cs.DateTimeFormat)
            End Select
        Next
    End Sub
End Class
