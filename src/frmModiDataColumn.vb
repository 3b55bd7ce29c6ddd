Option Compare Text
Friend Class frmModiDataColumn

    Private col As DataCol
    Private dt As DataTable

    ''' <summary>
    ''' Friend fields are readable and writable by any class in this assembly.
    ''' </summary>
    Friend IsAdox As Boolean
    Friend AdoxType As ColumnDataTypeEnum
    Friend MaxLength As Integer

    ''' <summary>
    ''' The Old* fields hold the column as loaded; AdoxType, MaxLength, ColName and ColCaption
    ''' receive the entered values when OK is pressed.
    ''' </summary>
    Friend OldAdoxType As ColumnDataTypeEnum
    Friend OldMaxLength As Integer

    Friend ColName As String

    Friend ColCaption As String
    Friend OldColName As String
    Friend OldColCaption As String

    ''' <summary>
    ''' 修改当前表的当前列
    ''' </summary>
    Private Sub frmModiDataColumn_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        dt = GlobalProperties.CurrentTable.DataTable
        col = dt.DataCols(GlobalProperties.CurrentTable.CurrentColName)
        OldColName = col.Name
        ' A caption equal to the name (the DataColumn default) shows as blank; with Option Compare
        ' Text, a caption differing from the name only in case also shows blank.
        OldColCaption = If(col.BaseColumn.Caption = col.Name, "", col.BaseColumn.Caption)
        OldAdoxType = frmAddDataColumn.GetDataType(col.BaseColumn)
        ' An unlimited string column has MaxLength -1, kept here as 0.
        OldMaxLength = Math.Max(col.BaseColumn.MaxLength, 0)
        txtName.Text = OldColName
        txtCaption.Text = OldColCaption
        ' GetDataType only returns members of DataTypes, so IndexOf always finds a valid list
        ' index.
        TypeList.SelectedIndex = Array.IndexOf(frmAddDataColumn.DataTypes, OldAdoxType)
        ' Clamped because a NumericUpDown rejects a Value above its Maximum; with no limit, Length
        ' keeps its designer value.
        If OldMaxLength > 0 Then Length.Value = Math.Min(OldMaxLength, Length.Maximum)
    End Sub

    Private Sub TypeList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TypeList.SelectedIndexChanged
        Length.Enabled = frmAddDataColumn.DataTypes(TypeList.SelectedIndex) = ColumnDataTypeEnum.String
    End Sub

    ''' <summary>
    ''' 改名、改标题、改长度；改类型时以新类型的列取代原列，值能转换的照搬，不能转换的为空
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ColName = txtName.Text.Trim
        ColCaption = txtCaption.Text
        AdoxType = frmAddDataColumn.DataTypes(TypeList.SelectedIndex)
        ' -1 means no limit for DataColumn.MaxLength, and it is applied only to string columns
        ' below.
        MaxLength = If(Length.Enabled, CInt(Length.Value), -1)
        Dim column As DataColumn = col.BaseColumn
        Dim table As System.Data.DataTable = column.Table
        Try
            If ColName = "" Then Throw New ArgumentException("请输入列名称！")
            '别的列已有此名（不分大小写）：设为该列的名称即引发同名时的DuplicateNameException，什么都不改
            Dim taken As DataCol = dt.DataCols(ColName)
            ' The check taken IsNot col lets a case-only rename, such as price to Price, go
            ' through, since the lookup finds the column itself.
            If taken IsNot Nothing AndAlso taken IsNot col Then column.ColumnName = taken.Name
            If AdoxType <> OldAdoxType Then
                If Not table.Columns.CanRemove(column) Then Throw New ArgumentException("列 " & OldColName & " 用于关系、约束或表达式，不能改变类型。")
                ' A GUID name cannot clash with existing names; the column receives the real name
                ' at the assignment after this block.
                Dim nc As New DataColumn(Guid.NewGuid.ToString("N"), frmAddDataColumn.GetSystemType(AdoxType))
                table.Columns.Add(nc)
                ' SetOrdinal moves the new column into the old one's place: with the old column at
                ' 2, the new one goes to 2 and the old one is pushed to 3, so removing the old
                ' column restores the order.
                nc.SetOrdinal(column.Ordinal)
                For Each r As DataRow In table.Rows
                    ' Deleted rows cannot be read, and null values stay null in the new column.
                    If r.RowState = DataRowState.Deleted OrElse r.IsNull(column) Then Continue For
                    Try
                        ' A value that cannot be converted, such as "abc" to Integer, leaves the
                        ' new cell null, while "12" becomes 12.
                        r(nc) = Convert.ChangeType(r(column), nc.DataType)
                    Catch ex As Exception When TypeOf ex Is FormatException OrElse TypeOf ex Is InvalidCastException OrElse TypeOf ex Is OverflowException
                    End Try
                Next
                table.Columns.Remove(column)
                column = nc
            End If
            column.ColumnName = ColName
            If ColName <> OldColName Then
                '本表用到原列名的表达式改用新列名（否则保存的项目再打开时找不到原列）
                For Each c As DataColumn In table.Columns
                    ' The regex matches the old name with or without brackets, not after a word
                    ' character, dot, ] or quote and not before a word character or quote;
                    ' renaming Price to Cost turns "Price * 2" into "[Cost] * 2" but leaves
                    ' UnitPrice, Parent.Price and 'Price' alone, and matching is case-sensitive.
                    If c.Expression <> "" Then c.Expression = System.Text.RegularExpressions.Regex.Replace(c.Expression, "(?<![\w.\]'])\[?" & System.Text.RegularExpressions.Regex.Escape(OldColName) & "\]?(?![\w'])", "[" & ColName & "]")
                Next
            End If
            column.Caption = If(ColCaption = "", ColName, ColCaption)
            If column.DataType Is GetType(String) Then column.MaxLength = MaxLength
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, Text)
            Return
        End Try
        GlobalProperties.CurrentTable.ColumnsChanged()
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    ''' <summary>
    ''' On a form shown with ShowDialog, setting DialogResult closes it without calling Close.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

End Class
