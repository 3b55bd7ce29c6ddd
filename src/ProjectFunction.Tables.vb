Option Compare Text

''' <summary>
''' 表间关系：定义保存在项目自用表 Relations 中，每行一个关系，打开项目时据此建立 fxDataRelation
''' </summary>
Partial Module ProjectFunction

    ''' <summary>
    ''' 关系定义表：名称、父表、子表、父表列和子表列（逗号分隔，一一对应）、级联更新、级联删除、关联方向
    ''' </summary>
    Friend Function RelationsTable() As System.Data.DataTable
        ' SystemTable("Relations") is asked for on every call; the eight columns are added only
        ' when the table has none yet, so the first call shapes an empty table and later calls
        ' return it unchanged. A table that already has some columns is neither checked nor
        ' completed.
        Dim t As System.Data.DataTable = SystemTable("Relations")
        If t.Columns.Count = 0 Then
            For Each name As String In {"Name", "ParentTable", "ChildTable", "ParentColumns", "ChildColumns"}
                t.Columns.Add(name, GetType(String))
            Next
            t.Columns.Add("CascadeUpdate", GetType(Boolean))
            t.Columns.Add("CascadeDelete", GetType(Boolean))
            ' The direction is stored as the Integer value of RelationPathEnum. CreateRelation
            ' reads DBNull here as 0, which is ParentToChild.
            t.Columns.Add("RelationPath", GetType(Integer))
        End If
        Return t
    End Function

    ''' <summary>
    ''' 按定义行建立关系并加入项目数据；选了级联时建立约束，父表的值须唯一；建不成时项目数据不变。关联方向为父表到子表时，子表只显示父表当前行的子行，各表所随的关系与打开项目时相同（link 为 False 时不变）
    ''' </summary>
    Friend Function CreateRelation(ByVal row As DataRow, Optional ByVal link As Boolean = True) As fxDataRelation
        ' The definition row is checked first (tables, columns, direction) and only then added to
        ' the data set. Each ArgumentException thrown before the Add leaves the project data as it
        ' was.
        Dim ds As DataSet = FriendProperties.DbDataset
        Dim parent As System.Data.DataTable = ds.Tables(CStr(row("ParentTable")))
        Dim child As System.Data.DataTable = ds.Tables(CStr(row("ChildTable")))
        If parent Is Nothing OrElse child Is Nothing Then Throw New ArgumentException("请选择父表和子表！")
        If parent Is child Then Throw New ArgumentException("父表和子表不能相同！")
        ' Columns pair by position: ParentColumns "A,B" with ChildColumns "X,Y" links A to X and B
        ' to Y. An empty ParentColumns gives zero columns and is rejected on the next line.
        Dim parentColumns() As DataColumn = RelationColumns(parent, CStr(row("ParentColumns")))
        Dim childColumns() As DataColumn = RelationColumns(child, CStr(row("ChildColumns")))
        If parentColumns.Length = 0 OrElse parentColumns.Length <> childColumns.Length Then Throw New ArgumentException("父表列和子表列须一一对应！")
        ' A DBNull cascade flag counts as False, so an empty checkbox cell means no cascade.
        Dim cascadeUpdate As Boolean = Not row.IsNull("CascadeUpdate") AndAlso CBool(row("CascadeUpdate"))
        Dim cascadeDelete As Boolean = Not row.IsNull("CascadeDelete") AndAlso CBool(row("CascadeDelete"))
        ' The last argument is True when either cascade is chosen. In that case Add also creates
        ' the constraints, which makes the parent's values unique.
        Dim rel As New fxDataRelation(row, CStr(row("Name")), parentColumns, childColumns, cascadeUpdate OrElse cascadeDelete)
        rel.CascadeUpdate = cascadeUpdate
        rel.CascadeDelete = cascadeDelete
        rel.RelationPath = CType(If(row("RelationPath") Is DBNull.Value, 0, row("RelationPath")), RelationPathEnum)
        ' This check runs only when linking. If the parent already shows rows by following the
        ' child, a ParentToChild relation would close a loop. During loading (link = False) the
        ' check is skipped, and LinkTables settles loops afterwards.
        If link AndAlso rel.Path = RelationPathEnum.ParentToChild AndAlso GlobalProperties.Tables(parent.TableName).IsChildOf(GlobalProperties.Tables(child.TableName)) Then Throw New ArgumentException("父表 " & parent.TableName & " 已随子表 " & child.TableName & " 的行显示，关联方向不能是父表到子表！")
        ' A snapshot of the parent's constraints is taken before Add. After a failed Add, Except
        ' then picks out just the constraints that Add created, such as the parent's unique key.
        Dim constraints As Constraint() = parent.Constraints.Cast(Of Constraint).ToArray
        ' Both grids stop editing before the relation changes. Adding the relation resets the
        ' views of both tables.
        EndNewRows(parent, child)
        Try
            ' The Catch filter fires only if Add failed after the relation was already in the
            ' collection. A failure earlier than that rethrows with nothing to undo.
            ds.Relations.Add(rel)
        Catch When ds.Relations.IndexOf(rel) >= 0
            '约束建不成时，关系和父表的唯一约束已经加入
            ds.Relations.Remove(rel)
            ' ToList copies the new constraints before any are removed, so the loop does not
            ' enumerate the collection it is changing.
            For Each c As Constraint In parent.Constraints.Cast(Of Constraint).Except(constraints).ToList
                parent.Constraints.Remove(c)
            Next
            ' The original exception reaches the caller, and the data set is back to its state
            ' before the call.
            Throw
        End Try
        ' ChildKeyConstraint exists only when constraints were created. Rule.None keeps the
        ' foreign key, so a parent change or delete that would leave child rows without a parent
        ' is refused instead of being passed on.
        If rel.ChildKeyConstraint IsNot Nothing Then
            rel.ChildKeyConstraint.UpdateRule = If(cascadeUpdate, Rule.Cascade, Rule.None)
            rel.ChildKeyConstraint.DeleteRule = If(cascadeDelete, Rule.Cascade, Rule.None)
        End If
        ' LoadTables passes False and calls LinkTables once, after all relations are built.
        If link Then LinkTables()
        Return rel
    End Function

    ''' <summary>
    ''' The names are split on commas without trimming, so a space after a comma becomes part of the
    ''' column name that is looked up.
    ''' </summary>
    Private Function RelationColumns(ByVal table As System.Data.DataTable, ByVal names As String) As DataColumn()
        ' An empty list returns an empty array, which CreateRelation rejects as a column mismatch.
        If names = "" Then Return New DataColumn() {}
        Return names.Split(","c).Select(Function(n)
                                            ' ToArray forces this lambda, so an unknown name
                                            ' throws here, naming both the table and the column.
                                            If Not table.Columns.Contains(n) Then Throw New ArgumentException("表 " & table.TableName & " 中没有列 " & n & "！")
                                            Return table.Columns(n)
                                        End Function).ToArray
    End Function

    ''' <summary>
    ''' 去掉关系及其约束；子表随此关系时各表改随余下的关系，与打开项目时相同（LinkTables）。返回子表是否随此关系
    ''' </summary>
    Friend Function RemoveRelation(ByVal rel As DataRelation) As Boolean
        Dim child As Table = GlobalProperties.Tables(rel.ChildTable.TableName)
        ' "Followed" means the child's view currently shows rows through this relation. It must be
        ' read before the relation is removed, while the name still matches.
        Dim followed As Boolean = child IsNot Nothing AndAlso child.View.DataMember = rel.RelationName
        EndNewRows(rel.ParentTable, rel.ChildTable)
        ' The child is unlinked first, so its view no longer refers to the relation while it is
        ' being removed.
        If followed Then child.UnlinkParent()
        '关系去掉后（Mono 中）其约束仍在表中, 而关系不再指向它们; 父表列的禁止重复不去掉
        Dim childKey As ForeignKeyConstraint = rel.ChildKeyConstraint
        Dim parentKey As UniqueConstraint = rel.ParentKeyConstraint
        FriendProperties.DbDataset.Relations.Remove(rel)
        ' The name check lets removal go ahead only when the constraint is still in the child
        ' table.
        If childKey IsNot Nothing AndAlso rel.ChildTable.Constraints.Contains(childKey.ConstraintName) Then rel.ChildTable.Constraints.Remove(childKey)
        ' A single-column parent key is kept when that column's own Unique setting asks for no
        ' duplicates. Keys with more than one column are never kept by this rule.
        Dim kept As Boolean = parentKey IsNot Nothing AndAlso parentKey.Columns.Length = 1 AndAlso GlobalProperties.DataTables(rel.ParentTable.TableName).DataCols(parentKey.Columns(0).ColumnName).Settings.Unique
        ' CanRemove is False while another relation still uses this unique key. In that case the
        ' key stays.
        If parentKey IsNot Nothing AndAlso Not kept AndAlso rel.ParentTable.Constraints.Contains(parentKey.ConstraintName) AndAlso rel.ParentTable.Constraints.CanRemove(parentKey) Then rel.ParentTable.Constraints.Remove(parentKey)
        ' When the child did not follow this relation, no table's link changes, so LinkTables is
        ' skipped.
        If Not followed Then Return False
        LinkTables()
        Return True
    End Function

    ''' <summary>
    ''' 各子表随定义表中最后的、父表到子表的关系，没有则显示全部行；随的各关系使表随自己的行显示时，其中定义最后的关系保留而不随，
    ''' 其子表改随它前面的关系。打开项目时如此，增加、修改或去掉一个所随的关系后也如此
    ''' </summary>
    Private Sub LinkTables()
        ' The order of definition is the index of each relation's row in the Relations table. A
        ' relation whose DataRow is not in the table gets index -1 and sorts first.
        Dim rows As DataRowCollection = RelationsTable().Rows
        Dim links As New Dictionary(Of Table, fxDataRelation)
        ' Returns the Table that t follows under the current links, or Nothing when t follows no
        ' relation.
        Dim parentOf As Func(Of Table, Table) = Function(t) If(links.ContainsKey(t), GlobalProperties.Tables(links(t).ParentTable.TableName), Nothing)
        Dim all As List(Of fxDataRelation) = FriendProperties.DbDataset.Relations.OfType(Of fxDataRelation).Where(Function(r) r.Path = RelationPathEnum.ParentToChild).OrderBy(Function(r) rows.IndexOf(r.DataRow)).ToList
        Dim unfollowed As New List(Of fxDataRelation)
        ' Each pass maps every child to its last-defined relation, because later relations
        ' overwrite earlier ones. If the links form a loop, the last-defined relation in the loop
        ' is set aside and the pass repeats. Example: A→B is defined first and B→A second. Walking
        ' from B gives B, A, B, which is a loop, so B→A is set aside and on the next pass only B
        ' follows A. Each pass sets aside a different relation, so the loop always ends.
        Do
            links.Clear()
            For Each rel As fxDataRelation In all.Except(unfollowed)
                links(GlobalProperties.Tables(rel.ChildTable.TableName)) = rel
            Next
            '从一个表沿所随的关系向上回到它自己：这一环中定义最后的关系不随
            Dim closing As fxDataRelation = Nothing
            For Each start As Table In links.Keys
                Dim passed As New List(Of Table)
                Dim t As Table = start
                ' The walk stops at a table with no parent, or at a table it has already passed.
                Do While t IsNot Nothing AndAlso Not passed.Contains(t)
                    passed.Add(t)
                    t = parentOf(t)
                Loop
                ' Only a walk that returns to its own start counts as a loop. A loop reached from
                ' outside is found when one of its own members is the start.
                If t Is start Then
                    ' When t is start, passed holds exactly the loop's tables, and each of them
                    ' has a link.
                    closing = passed.Select(Function(x) links(x)).OrderBy(Function(r) all.IndexOf(r)).Last()
                    Exit For
                End If
            Next
            If closing Is Nothing Then Exit Do
            unfollowed.Add(closing)
        Loop
        '改随别的关系的表和随它们显示的表先脱开，再自上而下随各关系：表换列表时随它显示的表尚未随它（其视图会失去关系名），其间也不会有表随自己
        Dim changed As List(Of Table) = GlobalProperties.Tables.Where(Function(t) t._parentTable IsNot parentOf(t) OrElse (links.ContainsKey(t) AndAlso t.View.DataMember <> links(t).RelationName)).ToList
        ' The affected tables are the changed ones plus every table that IsChildOf reports under
        ' one of them.
        Dim affected As List(Of Table) = GlobalProperties.Tables.Where(Function(t) changed.Any(Function(c) t Is c OrElse t.IsChildOf(c))).ToList
        ' Tables that follow nothing need no unlinking.
        For Each t As Table In affected.Where(Function(x) x._parentTable IsNot Nothing)
            t.UnlinkParent()
        Next
        Dim depth As Func(Of Table, Integer) = Nothing
        ' Depth counts the links above a table. The recursion ends because the loops were removed
        ' above. Example: B follows A and C follows B, so B has depth 1 and C has depth 2, and B
        ' is linked before C.
        depth = Function(t) If(links.ContainsKey(t), 1 + depth(parentOf(t)), 0)
        ' Affected tables without a link stay unlinked and show all their rows.
        For Each t As Table In affected.Where(Function(x) links.ContainsKey(x)).OrderBy(depth)
            t.LinkParent(parentOf(t), links(t).RelationName)
        Next
    End Sub

    ''' <summary>
    ''' 关系加入或去掉时父表和子表的视图重置：显示它们的表格先结束编辑，在新行中开始的行取消
    ''' </summary>
    Private Sub EndNewRows(ByVal ParamArray tables() As System.Data.DataTable)
        For Each dt As System.Data.DataTable In tables
            ' A data table with no Table shown for it is skipped.
            If GlobalProperties.Tables(dt.TableName) IsNot Nothing Then GlobalProperties.Tables(dt.TableName).View.EndGridEditAndNewRow()
        Next
    End Sub

    ''' <summary>
    ''' 关系改名，定义行随之改名；子表随此关系时其显示也随之改名
    ''' </summary>
    Friend Sub RenameRelation(ByVal rel As DataRelation, ByVal name As String)
        Dim child As Table = GlobalProperties.Tables(rel.ChildTable.TableName)
        ' "Followed" is read before the rename, while the view's DataMember still holds the old
        ' name.
        Dim followed As Boolean = child IsNot Nothing AndAlso child.View.DataMember = rel.RelationName
        rel.RelationName = name
        Dim fx As fxDataRelation = TryCast(rel, fxDataRelation)
        ' The definition row is renamed as well, so LoadTables rebuilds the relation under the new
        ' name.
        If fx IsNot Nothing Then fx.DataRow("Name") = name
        ' The child is relinked to the same parent under the new name, so its view's DataMember
        ' matches again.
        If followed Then child.LinkParent(child._parentTable, name)
    End Sub

    ''' <summary>
    ''' 打开项目时读取各表的停靠设置，按定义表建立各关系（取代项目文件架构中的同名关系），各子表再随其关系
    ''' </summary>
    Friend Sub LoadTables()
        For Each t As Table In GlobalProperties.Tables
            ' Each Table's own options are read from the owner named by its display name plus
            ' ":Dock".
            LoadSheet(t, t._displayName & DockSettingsSuffix)
        Next
        ' Without a definition table, the relations from the project file's schema stay as they
        ' are and LinkTables is not run.
        If Not FriendProperties.DbDataset.Tables.Contains(SystemTablePrefix & "Relations") Then Exit Sub
        For Each row As DataRow In RelationsTable().Rows
            ' A schema relation with the same name is removed first, so the Add inside
            ' CreateRelation does not clash with it.
            If FriendProperties.DbDataset.Relations.Contains(CStr(row("Name"))) Then RemoveRelation(FriendProperties.DbDataset.Relations(CStr(row("Name"))))
            ' Passing False skips the direction check and linking for each single relation; the
            ' LinkTables call that follows handles linking for all of them.
            CreateRelation(row, False)
        Next
        LinkTables()
    End Sub
End Module

''' <summary>
''' 表和列的设置表（GridSettings、ColumnProperties）：按默认值建立，与项目自用表 TableSettings 中的行（所属、名称、值）互相读写
''' </summary>
Partial Module ProjectFunction

    '表的选项（停靠设置、筛选树和加载树）的保存名：表名加此后缀
    Friend Const DockSettingsSuffix As String = ":Dock"

    Private Function SettingsTable() As System.Data.DataTable
        ' There is one row per saved setting: Owner is the table, "Table.Column", or "Table:Dock";
        ' Name is the property name; Value is its text.
        Dim t As System.Data.DataTable = SystemTable("TableSettings")
        If t.Columns.Count = 0 Then
            t.Columns.Add("Owner", GetType(String))
            t.Columns.Add("Name", GetType(String))
            t.Columns.Add("Value", GetType(String))
        End If
        Return t
    End Function

    ''' <summary>
    ''' 设置表中可读写的设置
    ''' </summary>
    Private Function SheetProperties(ByVal sheet As Object) As IEnumerable(Of Reflection.PropertyInfo)
        ' Only public, non-indexed, read-write properties whose type is EventString or can be
        ' converted from a string are chosen. These are the ones that can round-trip through the
        ' Value text.
        Return sheet.GetType.GetProperties.Where(Function(p) p.CanRead AndAlso p.CanWrite AndAlso p.GetIndexParameters.Length = 0 AndAlso (p.PropertyType Is GetType(EventString) OrElse ComponentModel.TypeDescriptor.GetConverter(p.PropertyType).CanConvertFrom(GetType(String))))
    End Function

    ''' <summary>
    ''' 各设置取DefaultValue所标的值，再取 owner 保存过的值
    ''' </summary>
    Friend Function LoadSheet(Of T As New)(ByVal owner As String) As T
        ' The sheet is built with its parameterless constructor, then the defaults are applied,
        ' then the saved values.
        Dim sheet As New T
        LoadSheet(sheet, owner)
        Return sheet
    End Function

    Friend Sub LoadSheet(ByVal sheet As Object, ByVal owner As String)
        For Each p As Reflection.PropertyInfo In SheetProperties(sheet)
            Dim d As ComponentModel.DefaultValueAttribute = CType(Attribute.GetCustomAttribute(p, GetType(ComponentModel.DefaultValueAttribute)), ComponentModel.DefaultValueAttribute)
            ' A DefaultValue is applied only when its value is already of the property's type.
            If d IsNot Nothing AndAlso d.Value IsNot Nothing AndAlso p.PropertyType.IsInstanceOfType(d.Value) Then p.SetValue(sheet, d.Value, Nothing)
            '枚举的 DefaultValue 在 VB 中以整数记下
            If d IsNot Nothing AndAlso TypeOf d.Value Is Integer AndAlso p.PropertyType.IsEnum Then p.SetValue(sheet, [Enum].ToObject(p.PropertyType, d.Value), Nothing)
        Next
        ' Without a settings table, the sheet keeps only its defaults.
        If Not FriendProperties.DbDataset.Tables.Contains(SystemTablePrefix & "TableSettings") Then Exit Sub
        For Each r As DataRow In OwnerRows(owner)
            ' Rows naming a property that the sheet type lacks are skipped.
            Dim p As Reflection.PropertyInfo = sheet.GetType.GetProperty(CStr(r("Name")))
            If p Is Nothing Then Continue For
            If p.PropertyType Is GetType(EventString) Then
                p.SetValue(sheet, New EventString(CStr(r("Value"))), Nothing)
            Else
                ' The invariant culture matches SaveSheet, so a value such as 1.5 reads back the
                ' same under any regional settings.
                p.SetValue(sheet, ComponentModel.TypeDescriptor.GetConverter(p.PropertyType).ConvertFromInvariantString(CStr(r("Value"))), Nothing)
            End If
        Next
    End Sub

    ''' <summary>
    ''' 保存 owner 的设置中与默认值不同的各项
    ''' </summary>
    Friend Sub SaveSheet(ByVal sheet As Object, ByVal owner As String)
        ' Saving replaces all of the owner's rows: the old ones are deleted first, then the
        ' non-default values are written.
        Dim t As System.Data.DataTable = SettingsTable()
        For Each r As DataRow In OwnerRows(owner).ToList
            t.Rows.Remove(r)
        Next
        For Each p As Reflection.PropertyInfo In SheetProperties(sheet)
            Dim v As Object = p.GetValue(sheet, Nothing)
            Dim d As ComponentModel.DefaultValueAttribute = CType(Attribute.GetCustomAttribute(p, GetType(ComponentModel.DefaultValueAttribute)), ComponentModel.DefaultValueAttribute)
            ' Nothing, and any value equal to its DefaultValue, is not written. LoadSheet restores
            ' the default when no row is found.
            If v Is Nothing OrElse (d IsNot Nothing AndAlso Object.Equals(d.Value, v)) Then Continue For
            Dim text As String = If(TypeOf v Is EventString, v.ToString, ComponentModel.TypeDescriptor.GetConverter(p.PropertyType).ConvertToInvariantString(v))
            ' Without a DefaultValue, a value whose text is empty or that equals the type's zero
            ' value (0, False, Nothing) is not written.
            If d Is Nothing AndAlso (text = "" OrElse Object.Equals(v, If(p.PropertyType.IsValueType, Activator.CreateInstance(p.PropertyType), Nothing))) Then Continue For
            t.Rows.Add(owner, p.Name, text)
        Next
    End Sub

    ''' <summary>
    ''' 是否保存过 owner 的设置
    ''' </summary>
    Friend Function HasSheet(ByVal owner As String) As Boolean
        ' True only when the table exists and holds at least one row for this owner.
        Return FriendProperties.DbDataset.Tables.Contains(SystemTablePrefix & "TableSettings") AndAlso OwnerRows(owner).Any
    End Function

    Private Function OwnerRows(ByVal owner As String) As IEnumerable(Of DataRow)
        ' Under Option Compare Text this = is case-insensitive, so "orders" and "Orders" are the
        ' same owner.
        Return SettingsTable.Rows.Cast(Of DataRow).Where(Function(r) CStr(r("Owner")) = owner)
    End Function
End Module

Partial Module ProjectFunction
    ''' <summary>
    ''' 表改名时，表、表的各列和表的选项的保存名随之改名；newName 为Nothing（表已删除）时删去这些设置
    ''' </summary>
    Friend Sub RenameSheets(ByVal oldName As String, ByVal newName As String)
        If Not FriendProperties.DbDataset.Tables.Contains(SystemTablePrefix & "TableSettings") Then Exit Sub
        ' ToList copies the rows, so rows can be removed while the loop runs.
        For Each r As DataRow In SettingsTable.Rows.Cast(Of DataRow).ToList
            Dim owner As String = CStr(r("Owner"))
            ' This matches the table itself, its columns ("Orders.Amount"), and its options
            ' ("Orders:Dock"). Renaming Orders to Sales turns these into "Sales.Amount" and
            ' "Sales:Dock", because Substring keeps whatever follows the old name.
            If owner = oldName OrElse owner.StartsWith(oldName & ".") OrElse owner = oldName & DockSettingsSuffix Then
                If newName Is Nothing Then SettingsTable.Rows.Remove(r) Else r("Owner") = newName & owner.Substring(oldName.Length)
            End If
        Next
    End Sub
End Module
