Option Compare Text

''' <summary>
''' 表的扩展设置（小计模式、分组表、交叉表、关联表）：每个设置是项目自用表 ExtendTableSettings 的一行（表名、类型、名称，设置表的各项各占一列）；
''' 应用小计模式时表格分组小计，应用其余设置时由本表生成新表
''' </summary>
Partial Public Class Table

    ''' <summary>
    ''' 扩展设置表
    ''' </summary>
    Friend Shared Function ExtendSettingsTable() As System.Data.DataTable
        Dim t As System.Data.DataTable = ProjectFunction.SystemTable("ExtendTableSettings")
        ' Only the three key columns are ensured here, on a table that has no columns yet.
        If t.Columns.Count = 0 Then
            For Each name As String In {"Table", "Type", "Name"}
                t.Columns.Add(name, GetType(String))
            Next
        End If
        Return t
    End Function

    ''' <summary>
    ''' 表改名时其扩展设置随之改名；newName 为Nothing（表已删除）时删去
    ''' </summary>
    Friend Shared Sub RenameExtendSettings(ByVal oldName As String, ByVal newName As String)
        ' The dataset is checked first, so renaming or deleting a table in a project with no
        ' settings creates no empty settings table.
        If Not FriendProperties.DbDataset.Tables.Contains(ProjectFunction.SystemTablePrefix & "ExtendTableSettings") Then Exit Sub
        ' Matches are copied to a list because rows are removed inside the loop. Table names match
        ' ignoring case under Option Compare Text.
        For Each r As DataRow In ExtendSettingsTable.Rows.Cast(Of DataRow).Where(Function(x) CStr(x("Table")) = oldName).ToList
            If newName Is Nothing Then ExtendSettingsTable.Rows.Remove(r) Else r("Table") = newName
        Next
    End Sub

    ''' <summary>
    ''' kind 类型的设置表，各项为默认值
    ''' </summary>
    Friend Shared Function NewExtendSheet(ByVal kind As ExtendTablePropertyTypeEnum) As Object
        ' Each of the four kinds gets a fresh sheet with default values; any other kind throws
        ' ArgumentException.
        Select Case kind
            Case ExtendTablePropertyTypeEnum.SubtotalMode : Return New SubtotalModeProperty
            Case ExtendTablePropertyTypeEnum.GroupTable : Return New GroupTableProperty
            Case ExtendTablePropertyTypeEnum.CrossTable : Return New CrossTableProperty
            Case ExtendTablePropertyTypeEnum.JoinTable : Return New JoinTableProperty
            Case Else : Throw New ArgumentException(kind.ToString)
        End Select
    End Function

    ''' <summary>
    ''' 本表 kind 类型的设置行的筛选条件
    ''' </summary>
    Friend Function ExtendSettingFilter(ByVal kind As ExtendTablePropertyTypeEnum) As String
        ' Quotes in the name are doubled for the Select expression. Table A'B and kind CrossTable
        ' give: Table = 'A''B' AND Type = 'CrossTable'.
        Return "Table = '" & _displayName.Replace("'", "''") & "' AND Type = '" & kind.ToString & "'"
    End Function

    ''' <summary>
    ''' 设置行所存的设置表
    ''' </summary>
    Friend Shared Function LoadExtendSetting(ByVal row As DataRow) As Object
        ' Type holds the enum name SaveExtendSetting wrote. It is parsed back into a kind, and the
        ' stored items are read onto a default sheet.
        Dim sheet As Object = NewExtendSheet(CType([Enum].Parse(GetType(ExtendTablePropertyTypeEnum), CStr(row("Type"))), ExtendTablePropertyTypeEnum))
        Ribbon.ReadSheet(sheet, row)
        Return sheet
    End Function

    ''' <summary>
    ''' 把设置表存为本表名为 name 的 kind 类型设置，同名的设置被替换
    ''' </summary>
    Friend Sub SaveExtendSetting(ByVal kind As ExtendTablePropertyTypeEnum, ByVal name As String, ByVal sheet As Object)
        Dim t As System.Data.DataTable = ExtendSettingsTable()
        ' Without a matching row, one is added holding only the three keys. Either way, WriteSheet
        ' then writes the sheet into that row.
        Dim row As DataRow = t.Select(ExtendSettingFilter(kind) & " AND Name = '" & name.Replace("'", "''") & "'").FirstOrDefault
        If row Is Nothing Then row = t.Rows.Add(_displayName, kind.ToString, name)
        Ribbon.WriteSheet(sheet, row)
    End Sub

    ''' <summary>
    ''' 应用设置行：小计模式使表格按其分组小计；分组表、交叉表和关联表由本表生成新表（名称为设置中的表名，为空时为设置的名称），
    ''' 同名的表是以前生成的时被替换。设置有误时引发 ArgumentException 或 DataException
    ''' </summary>
    Friend Sub ApplyExtendSetting(ByVal row As DataRow)
        Dim sheet As Object = LoadExtendSetting(row)
        Dim name As String = CStr(row("Name"))
        If TypeOf sheet Is SubtotalModeProperty Then
            Dim s As SubtotalModeProperty = CType(sheet, SubtotalModeProperty)
            ' The result of this build on no rows is discarded. Faulty groups therefore throw
            ' before any field of the table changes.
            SubtotalGroup.Build(BaseTable, New DataRow() {}, s.Groups, False)
            _subtotalGroups = s.Groups
            _groupAboveData = s.GroupAboveData
            _treeVisible = s.TreeVisible
            _spillNode = s.SpillNode
            ' ShowSubtotals reads these fields, so all of them, including the mode flag, must be
            ' set before the call.
            _isSubtotalMode = True
            ShowSubtotals()
        ElseIf TypeOf sheet Is GroupTableProperty Then
            Dim s As GroupTableProperty = CType(sheet, GroupTableProperty)
            ' A blank or Nothing GroupTableName falls back to the setting's name. The builder is
            ' recorded only after AddBuiltTable succeeds.
            AddBuiltTable(s.Builder.Build(BaseTable), If(s.GroupTableName & "" = "", name, s.GroupTableName), s.GroupTableCaption)
            _groupingName = name
            _groupBuilder = s.Builder
        ElseIf TypeOf sheet Is CrossTableProperty Then
            Dim s As CrossTableProperty = CType(sheet, CrossTableProperty)
            AddBuiltTable(s.Builder.Build(BaseTable), If(s.CrossTableName & "" = "", name, s.CrossTableName), s.CrossTableCaption)
            _crossName = name
            _crossBuilder = s.Builder
        Else
            ' A join table always takes the setting's name and an empty caption.
            AddBuiltTable(CType(sheet, JoinTableProperty).Build(BaseTable), name, "")
        End If
    End Sub

    ''' <summary>
    ''' 把生成的表加入项目并显示；已有同名的生成的表时先删去它，同名的其它表不能替换
    ''' </summary>
    Private Shared Sub AddBuiltTable(ByVal built As System.Data.DataTable, ByVal name As String, ByVal caption As String)
        ' Names starting with the system table prefix, in any case, are refused, so a built table
        ' never takes a system table's name.
        If name.StartsWith(ProjectFunction.SystemTablePrefix, StringComparison.OrdinalIgnoreCase) Then Throw New ArgumentException("请输入有效的表名！")
        If FriendProperties.DbDataset.Tables.Contains(name) Then
            Dim old As Table = GlobalProperties.Tables(name)
            ' An existing table is replaced only if it carries the Built mark and the main form
            ' removes it. A user table of that name, or a refused removal, throws.
            If Not FriendProperties.DbDataset.Tables(name).ExtendedProperties.ContainsKey("Built") OrElse Not MainForm.Instance.RemoveTable(old) Then Throw New ArgumentException("已经存在名为 " & name & " 的表！")
        End If
        built.TableName = name
        ' The Built mark is what lets a later apply replace this table.
        built.ExtendedProperties("Built") = "True"
        built.ExtendedProperties("Caption") = caption & ""
        MainForm.Instance.AddTable(built).DataTable.Caption = caption & ""
    End Sub

    ''' <summary>
    ''' 退出小计模式
    ''' </summary>
    Friend Sub CancelSubtotals()
        ' The stored groups are kept, so ShowSubtotals just rebinds the plain view.
        _isSubtotalMode = False
        ShowSubtotals()
    End Sub

    ''' <summary>
    ''' 表格显示本表时：在小计模式中显示小计表（所显示的行按各分组排列并加上小计行，只读，各列保持原来的标题、宽度、显示与否、次序和格式），
    ''' 否则显示本表的视图
    ''' </summary>
    Friend Sub ShowSubtotals()
        ' Nothing happens unless the grid shows this table.
        If _grid Is Nothing OrElse _grid.Table IsNot Me Then Exit Sub
        ' No groups counts as not in subtotal mode. The view is rebound only when the grid is on
        ' something else, so calls in normal mode do not regenerate the columns.
        If Not _isSubtotalMode OrElse _subtotalGroups Is Nothing OrElse _subtotalGroups.Count = 0 Then
            If _grid.DataSource IsNot _View Then
                _grid.DataSource = _View
                ApplySettingsToGrid()
            End If
            Exit Sub
        End If
        ' The columns are captured in display order before rebinding, because the new source
        ' generates new columns.
        Dim kept As List(Of DataGridViewColumn) = _grid.Columns.Cast(Of DataGridViewColumn).OrderBy(Function(c) c.DisplayIndex).ToList
        ' Only the rows the view lists, in its order, are subtotalled, so its filter and sort
        ' carry over.
        _grid.DataSource = SubtotalGroup.Build(BaseTable, _View.List.Cast(Of DataRowView).Select(Function(v) v.Row), _subtotalGroups, _groupAboveData)
        For i As Integer = 0 To kept.Count - 1
            Dim old As DataGridViewColumn = kept(i)
            ' New columns are matched by DataPropertyName; kept Name and Qty at positions 0 and 1
            ' put the new Name at 0 and Qty at 1. Unmatched new columns keep their generated
            ' settings.
            Dim c As DataGridViewColumn = _grid.Columns.Cast(Of DataGridViewColumn).FirstOrDefault(Function(x) x.DataPropertyName = old.DataPropertyName)
            If c Is Nothing Then Continue For
            c.HeaderText = old.HeaderText
            c.Width = old.Width
            c.Visible = old.Visible
            c.DefaultCellStyle = old.DefaultCellStyle.Clone
            ' The index is clamped because the new grid may have fewer columns than were kept.
            c.DisplayIndex = Math.Min(i, _grid.Columns.Count - 1)
        Next
        ' The computed table cannot be edited. ApplySettingsToGrid restores these flags from the
        ' settings when the view comes back.
        _grid.ReadOnly = True
        _grid.AllowUserToAddRows = False
        _grid.AllowUserToDeleteRows = False
    End Sub

    ''' <summary>
    ''' 小计模式中，本表的行或筛选改变时重新小计
    ''' </summary>
    Private Sub View_ListChangedForSubtotals(ByVal sender As Object, ByVal e As System.ComponentModel.ListChangedEventArgs) Handles _View.ListChanged
        ' The test for a grid not on the view means subtotals are showing. Any list change, such
        ' as an edit, filter or sort, then rebuilds them.
        If _isSubtotalMode AndAlso _grid IsNot Nothing AndAlso _grid.Table Is Me AndAlso _grid.DataSource IsNot _View Then ShowSubtotals()
    End Sub
End Class

Partial Public Class Table
    ''' <summary>
    ''' 扩展设置类型的名称
    ''' </summary>
    Friend Shared Function ExtendKindCaption(ByVal kind As ExtendTablePropertyTypeEnum) As String
        Select Case kind
            Case ExtendTablePropertyTypeEnum.SubtotalMode : Return "小计模式"
            Case ExtendTablePropertyTypeEnum.GroupTable : Return "分组表"
            Case ExtendTablePropertyTypeEnum.CrossTable : Return "交叉表"
            Case ExtendTablePropertyTypeEnum.JoinTable : Return "关联表"
            ' Any kind outside the four is captioned as a view.
            Case Else : Return "视图"
        End Select
    End Function
End Class
