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
