Option Compare Text

''' <summary>
''' 表的数据视图：筛选、排序和删除行时执行项目的事件代码
''' </summary>
Partial Friend Class RelatedDataView

    ''' <summary>
    ''' 显示本视图的表，不是表的视图（如窗口的视图）时为Nothing
    ''' </summary>
    Private Function EventTable() As Table
        If GlobalProperties.Tables Is Nothing Then Return Nothing
        ' Returns the first Table whose View is this instance.
        Return GlobalProperties.Tables.FirstOrDefault(Function(t) t.View Is Me)
    End Function

    ''' <summary>
    ''' 视图显示的数据表。随上级视图而上级视图没有当前行时（上级表没有行，或其当前行没有子行），Mono 给的列表不是数据视图：取所随关系的子表
    ''' </summary>
    Friend ReadOnly Property BaseTable() As System.Data.DataTable
        Get
            Dim dv As DataView = TryCast(List, DataView)
            If dv IsNot Nothing Then Return dv.Table
            ' The fallback works only when DataMember names a relation in the project data set.
            If DataMember = "" OrElse FriendProperties.DbDataset Is Nothing OrElse Not FriendProperties.DbDataset.Relations.Contains(DataMember) Then Return Nothing
            Return FriendProperties.DbDataset.Relations(DataMember).ChildTable
        End Get
    End Property

    ''' <summary>
    ''' 各项的属性：列表不是数据视图时（同 BaseTable）取数据表的，表格仍显示各列，随本视图的视图仍找得到其关系
    ''' </summary>
    Public Overrides Function GetItemProperties(ByVal listAccessors() As ComponentModel.PropertyDescriptor) As ComponentModel.PropertyDescriptorCollection
        ' In the usual case, where List is a DataView, the base result is used.
        Dim table As System.Data.DataTable = If(TypeOf List Is DataView, Nothing, BaseTable)
        If table Is Nothing Then Return MyBase.GetItemProperties(listAccessors)
        ' Going through the table's DefaultView gives the same descriptors a bound DataView would,
        ' including its relations.
        Return CType(table.DefaultView, ComponentModel.ITypedList).GetItemProperties(listAccessors)
    End Function

    ''' <summary>
    ''' 列表换过（随上级视图的当前行）时先通告列的改变，随本视图的视图据此取本视图的当前行：Mono 的位置仍是旧列表中的，越界或在有行时为-1，
    ''' 此时回到第一行
    ''' </summary>
    Protected Overrides Sub OnListChanged(ByVal e As ComponentModel.ListChangedEventArgs)
        ' This runs only on PropertyDescriptorChanged. It writes the private listposition field
        ' directly. Example: the old list has 5 rows at position 4 and the new list has 2 rows, so
        ' the position becomes 0; an empty new list gives -1. If the field is missing, nothing is
        ' written.
        If e.ListChangedType = ComponentModel.ListChangedType.PropertyDescriptorChanged AndAlso CurrencyManager IsNot Nothing AndAlso (Position >= Count OrElse Position < 0) AndAlso ListPosition IsNot Nothing Then ListPosition.SetValue(CurrencyManager, If(Count > 0, 0, -1))
        MyBase.OnListChanged(e)
    End Sub

    ''' <summary>
    ''' The field is looked up once and is Nothing on a runtime that lacks it.
    ''' </summary>
    Private Shared ReadOnly ListPosition As Reflection.FieldInfo = GetType(CurrencyManager).GetField("listposition", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)

    ''' <summary>
    ''' 表格结束单元格的编辑和当前行的编辑（当前单元格离开行时才结束），列表通告行的新值：排序、筛选和撤销用输入的值，
    ''' 表格显示表中的行和值。在新行中开始的行不在此结束
    ''' </summary>
    Friend Sub EndGridEdit()
        Dim t As Table = EventTable()
        If t Is Nothing OrElse t.Grid Is Nothing Then Exit Sub
        ' Ending the grid edit writes the cell's value into the row.
        t.Grid.EndEdit()
        Dim drv As DataRowView = TryCast(Current, DataRowView)
        ' Only an existing row that is being edited is ended. A new row stays new.
        If drv IsNot Nothing AndAlso drv.IsEdit AndAlso Not drv.IsNew Then EndEdit()
    End Sub

    ''' <summary>
    ''' 表格结束编辑，并取消在新行中开始的行：Mono 重置列表后按位置取消，会删去真的行，或取消了它而位置仍指向它
    ''' </summary>
    Friend Sub EndGridEditAndNewRow()
        EndGridEdit()
        Dim t As Table = EventTable()
        ' Cancelling happens after the edit ends, and only when the current item is still a new
        ' row.
        If t IsNot Nothing AndAlso t.Grid IsNot Nothing AndAlso TypeOf Current Is DataRowView AndAlso CType(Current, DataRowView).IsNew Then CancelEdit()
    End Sub

    ''' <summary>
    ''' 筛选条件，设置时先后执行BeforeFilter和AfterFilter，表格先结束单元格和当前行的编辑，并取消在新行中开始而未输入的行（Mono 重置列表后按位置取消，会删去真的行）
    ''' </summary>
    Public Shadows Property Filter() As String
        Get
            Return MyBase.Filter
        End Get
        Set(ByVal value As String)
            Dim t As Table = EventTable()
            EventCode.RaiseTable("BeforeFilter", t, New TableEventArgs(t))
            ' The order is: BeforeFilter, end edits, set the filter, AfterFilter. Code in
            ' BeforeFilter still sees the unfinished edit.
            EndGridEditAndNewRow()
            MyBase.Filter = value
            EventCode.RaiseTable("AfterFilter", t, New TableEventArgs(t))
        End Set
    End Property

    ''' <summary>
    ''' 排序条件，设置时先后执行BeforeSort和AfterSort
    ''' </summary>
    Public Shadows Property Sort() As String
        Get
            Return MyBase.Sort
        End Get
        Set(ByVal value As String)
            Dim t As Table = EventTable()
            EventCode.RaiseTable("BeforeSort", t, New TableEventArgs(t))
            EndGridEdit()
            ' While the flag is set, an ApplySort called from within the base Sort takes the
            ' direct path and does not raise the events a second time.
            _sorting = True
            Try
                MyBase.Sort = value
            Finally
                _sorting = False
            End Try
            EventCode.RaiseTable("AfterSort", t, New TableEventArgs(t))
        End Set
    End Property

    '正在经Sort排序（Mono的BindingSource.Sort再调用ApplySort）
    Private _sorting As Boolean

    ''' <summary>
    ''' 按列排序（排序命令和单击表格的列标题），先后执行BeforeSort和AfterSort；排序记入Sort（视图保存的是Sort）
    ''' </summary>
    Public Overrides Sub ApplySort(ByVal [property] As ComponentModel.PropertyDescriptor, ByVal sort As ComponentModel.ListSortDirection)
        If _sorting Then
            ' This is a nested call, from Sort or from the MyBase.Sort below.
            MyBase.ApplySort([property], sort)
            Exit Sub
        End If
        Dim t As Table = EventTable()
        EventCode.RaiseTable("BeforeSort", t, New TableEventArgs(t))
        EndGridEdit()
        _sorting = True
        Try
            ' Column Amount sorted descending gives "Amount DESC"; ascending gives just "Amount".
            ' Writing it through Sort keeps it where the view saves it.
            MyBase.Sort = [property].Name & If(sort = ComponentModel.ListSortDirection.Descending, " DESC", "")
        Catch ex As ArgumentException
            '含空格等Mono的Sort不能解析的列名：只排序
            MyBase.ApplySort([property], sort)
        Finally
            _sorting = False
        End Try
        EventCode.RaiseTable("AfterSort", t, New TableEventArgs(t))
    End Sub

    ''' <summary>
    ''' 删除第index行（如在表格中按Delete键），先执行BeforeDeleteDataRow，代码取消时不删除
    ''' </summary>
    Public Overrides Sub RemoveAt(ByVal index As Integer)
        Dim t As Table = EventTable()
        ' An out-of-range index runs no event code and goes straight to the base RemoveAt.
        Dim drv As DataRowView = If(index >= 0 AndAlso index < Count, TryCast(Me(index), DataRowView), Nothing)
        If t IsNot Nothing AndAlso drv IsNot Nothing AndAlso FriendProperties.CurrentProjectProperty IsNot Nothing Then
            Dim e As New RowColEventArgs(t, New Row(t, drv.Row), Nothing)
            ' The project-wide method runs first, then the table's own method, both on the same
            ' arguments. The table's method runs even after the project's method has set Cancel,
            ' and it sees that flag.
            EventCode.Run(FriendProperties.CurrentProjectProperty.BeforeDeleteDataRowMethod, e)
            EventCode.Run(EventCode.TableMethod(t.BaseTable.TableName, "BeforeDeleteDataRow"), e)
            ' When Cancel is set, the row stays.
            If e.Cancel Then Exit Sub
        End If
        MyBase.RemoveAt(index)
    End Sub

End Class
