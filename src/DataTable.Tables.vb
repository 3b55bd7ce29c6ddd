Option Compare Text

''' <summary>
''' 字段组：按名称查找，以及增删改列之后与数据表的列对齐
''' </summary>
Partial Public Class DataColCollection

    ''' <summary>
    ''' 按名称返回DataCol，没有该列时返回Nothing
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal name As String) As DataCol
        Get
            ' Searches the DataCol names case-insensitively rather than using the dictionary key,
            ' and returns the first match.
            Return _items.Values.FirstOrDefault(Function(c) String.Equals(c.Name, name, StringComparison.OrdinalIgnoreCase))
        End Get
    End Property

    ''' <summary>
    ''' 与数据表的列对齐：仍在表中的列保留其DataCol（及设置），新列建立DataCol，已删除的列去掉
    ''' </summary>
    Friend Sub Refresh()
        ' Keeps the old DataCol objects so that their settings survive the rebuild.
        Dim old As List(Of DataCol) = _items.Values.ToList
        _items = New Dictionary(Of String, DataCol)
        For Each c As System.Data.DataColumn In _baseTable.Columns
            ' Matched by reference to the DataColumn, so a renamed column keeps its DataCol and is
            ' re-keyed under its new ColumnName.
            Dim d As DataCol = old.FirstOrDefault(Function(x) x.BaseColumn Is c)
            If d Is Nothing Then d = New DataCol(c)
            ' The new dictionary follows the table's current column order. Columns that are no
            ' longer in the table are dropped with the old list.
            _items.Add(c.ColumnName, d)
        Next
    End Sub
End Class

Partial Public Class DataCol
    ''' <summary>
    ''' 所包装的DataColumn
    ''' </summary>
    Friend ReadOnly Property BaseColumn() As System.Data.DataColumn
        Get
            Return _baseColumn
        End Get
    End Property
End Class

''' <summary>
''' 数据表集合：删除和重命名表
''' </summary>
Partial Public Class DataTableCollection
    Friend Sub Remove(ByVal name As String)
        _tables.Remove(name)
    End Sub

    Friend Sub Rename(ByVal oldName As String, ByVal newName As String)
        ' The object is fetched before its entry is removed so it can be re-added under the new
        ' key. The table's own name is not changed here.
        Dim t As DataTable = _tables(oldName)
        _tables.Remove(oldName)
        _tables.Add(newName, t)
    End Sub
End Class

''' <summary>
''' 表集合：删除和重命名表
''' </summary>
Partial Public Class TableCollection
    Friend Sub Remove(ByVal name As String)
        _tables.Remove(name)
    End Sub

    Friend Sub Rename(ByVal oldName As String, ByVal newName As String)
        ' Same re-keying as DataTableCollection.Rename, for the Table wrappers.
        Dim t As Table = _tables(oldName)
        _tables.Remove(oldName)
        _tables.Add(newName, t)
    End Sub
End Class

''' <summary>
''' 数据表的设置表（GridSettings）
''' </summary>
Partial Public Class DataTable
    ''' <summary>
    ''' 本表的设置，首次读取时按默认值和保存过的设置建立
    ''' </summary>
    Friend ReadOnly Property Settings() As GridSettings
        Get
            ' Loaded on first read only. The back-reference is set before ApplySettings so that
            ' setters can reach this table. The first read therefore also overwrites this table's
            ' options with the saved values.
            If _setting Is Nothing Then
                _setting = ProjectFunction.LoadSheet(Of GridSettings)(Name)
                _setting.DataTable = Me
                ApplySettings()
            End If
            Return _setting
        End Get
    End Property

    ''' <summary>
    ''' 丢弃未保存的设置更改，重新读取保存过的设置
    ''' </summary>
    Friend Sub ReloadSettings()
        ' Table options already applied are not reset. The saved settings are loaded and applied
        ' again on the next read of Settings.
        _setting = Nothing
    End Sub

    ''' <summary>
    ''' 把设置表中的各项写入本表的同名选项
    ''' </summary>
    Friend Sub ApplySettings()
        ' _setting must already be loaded, since the source values are read from it.
        For Each p As Reflection.PropertyInfo In GetType(GridSettings).GetProperties
            Dim target As Reflection.PropertyInfo = GetType(DataTable).GetProperty(p.Name)
            ' A property is copied only when a same-named, writable property with exactly the same
            ' type exists here and the source is readable. Any other setting is skipped silently.
            If target IsNot Nothing AndAlso target.CanWrite AndAlso target.PropertyType Is p.PropertyType AndAlso p.CanRead Then target.SetValue(Me, p.GetValue(_setting, Nothing), Nothing)
        Next
    End Sub
End Class

Partial Public Class DataCol
    ''' <summary>
    ''' 本列的设置，首次读取时按默认值和保存过的设置建立
    ''' </summary>
    Friend ReadOnly Property Settings() As ColumnProperties
        Get
            ' The settings are loaded lazily under the key "table.column". The back-reference to
            ' this column is set before they are applied to it.
            If _setting Is Nothing Then
                _setting = ProjectFunction.LoadSheet(Of ColumnProperties)(SettingsOwner)
                _setting.Column = Me
                ApplySettings()
            End If
            Return _setting
        End Get
    End Property

    ''' <summary>
    ''' 逻辑格式的两段文字（真;假）；没有设置或不是两段时为Nothing
    ''' </summary>
    Friend ReadOnly Property BooleanTexts() As String()
        Get
            ' HasSettings is checked first, so reading BooleanTexts does not create and apply
            ' settings for a column that never had any.
            If Not HasSettings Then Return Nothing
            ' Appending "" turns Nothing into "". "Yes;No" gives {"Yes", "No"}, while "Yes" or
            ' "a;b;c" gives Nothing.
            Dim texts() As String = (Settings.BooleanFormat & "").Split(";"c)
            Return If(texts.Length = 2, texts, Nothing)
        End Get
    End Property

    ''' <summary>
    ''' 本列设置的保存名：表名.列名
    ''' </summary>
    Friend ReadOnly Property SettingsOwner() As String
        Get
            ' Example key: "Orders.Amount". Renaming the table or the column changes the key, so
            ' settings saved under the old names are no longer found.
            Return _baseColumn.Table.TableName & "." & _baseColumn.ColumnName
        End Get
    End Property

    ''' <summary>
    ''' 本列是否有设置：已经建立，或者保存过
    ''' </summary>
    Friend ReadOnly Property HasSettings() As Boolean
        Get
            ' Checks for saved settings without loading them.
            Return _setting IsNot Nothing OrElse ProjectFunction.HasSheet(SettingsOwner)
        End Get
    End Property

    ''' <summary>
    ''' 丢弃未保存的设置更改
    ''' </summary>
    Friend Sub ReloadSettings()
        ' Values already applied to this column stay. The saved settings are applied again on the
        ' next read of Settings.
        _setting = Nothing
    End Sub

    ''' <summary>
    ''' 把设置表中的各项写入本列的同名设置（目录树表即TreeSourceTable，存放目录即DefaultFolder）
    ''' </summary>
    Friend Sub ApplySettings()
        For Each p As Reflection.PropertyInfo In GetType(ColumnProperties).GetProperties
            ' Two settings map to differently named column properties: TreeDataTable to
            ' TreeSourceTable and FolderName to DefaultFolder. Every other setting maps to the
            ' property of the same name, compared without case under Option Compare Text.
            Dim target As Reflection.PropertyInfo = GetType(DataCol).GetProperty(If(p.Name = "TreeDataTable", "TreeSourceTable", If(p.Name = "FolderName", "DefaultFolder", p.Name)))
            If target IsNot Nothing AndAlso target.CanWrite AndAlso target.PropertyType Is p.PropertyType AndAlso p.CanRead Then target.SetValue(Me, p.GetValue(_setting, Nothing), Nothing)
        Next
    End Sub
End Class
