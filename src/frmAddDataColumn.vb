Option Compare Text
Friend Class frmAddDataColumn
    ''' <summary>
    ''' OldName, OldCaption and EditColumn are not read or written anywhere else in this form.
    ''' </summary>
    Private OldName As String
    Private OldCaption As String

    ''' <summary>
    ''' EditColumn starts False; OldName and OldCaption start as Nothing.
    ''' </summary>
    Private EditColumn As Boolean = False

    ''' <summary>
    ''' 类型列表（cmbDataType、TypeList）各项依次对应的列类型
    ''' </summary>
    Friend Shared ReadOnly DataTypes() As ColumnDataTypeEnum = {ColumnDataTypeEnum.String, ColumnDataTypeEnum.Text, ColumnDataTypeEnum.Integer, ColumnDataTypeEnum.Long, ColumnDataTypeEnum.Short, ColumnDataTypeEnum.Byte, ColumnDataTypeEnum.Single, ColumnDataTypeEnum.Double, ColumnDataTypeEnum.Decimal, ColumnDataTypeEnum.DateTime, ColumnDataTypeEnum.Boolean}

    ''' <summary>
    ''' 列类型所对应的.NET类型；字符型和备注型都是String
    ''' </summary>
    Friend Shared Function GetSystemType(ByVal type As ColumnDataTypeEnum) As Type
        ' Every value not matched below, including String and Text, falls through to the String
        ' return, so both text kinds share one .NET type and only MaxLength tells them apart.
        Select Case type
            Case ColumnDataTypeEnum.DateTime : Return GetType(Date)
            Case ColumnDataTypeEnum.Boolean : Return GetType(Boolean)
            Case ColumnDataTypeEnum.Integer : Return GetType(Integer)
            Case ColumnDataTypeEnum.Long : Return GetType(Long)
            Case ColumnDataTypeEnum.Short : Return GetType(Short)
            Case ColumnDataTypeEnum.Byte : Return GetType(Byte)
            Case ColumnDataTypeEnum.Double : Return GetType(Double)
            Case ColumnDataTypeEnum.Single : Return GetType(Single)
            Case ColumnDataTypeEnum.Decimal : Return GetType(Decimal)
        End Select
        Return GetType(String)
    End Function

    ''' <summary>
    ''' 列的类型；限长的字符列为字符型，不限长的为备注型
    ''' </summary>
    Friend Shared Function GetDataType(ByVal column As DataColumn) As ColumnDataTypeEnum
        ' A String column with MaxLength 50 is reported as String, while the DataColumn default of
        ' -1, or 0, gives Text.
        If column.DataType Is GetType(String) Then Return If(column.MaxLength > 0, ColumnDataTypeEnum.String, ColumnDataTypeEnum.Text)
        ' Walks DataTypes in order and returns the first entry whose mapped type matches; String
        ' and Text never match here because string columns already returned above.
        For Each t As ColumnDataTypeEnum In DataTypes
            If GetSystemType(t) Is column.DataType Then Return t
        Next
        ' A type outside the list, such as Guid, is reported as Text.
        Return ColumnDataTypeEnum.Text
    End Function

    ''' <summary>
    ''' 为当前表增加一列，名称为空或重复时提示并返回False
    ''' </summary>
    Friend Shared Function AddColumn(ByVal owner As Form, ByVal column As DataColumn) As Boolean
        Dim t As Table = GlobalProperties.CurrentTable
        ' Callers trim the name first, so a name of only spaces also stops here.
        If column.ColumnName = "" Then
            MessageBox.Show(owner, "请输入列名称！", owner.Text)
            Return False
        End If
        Try
            '程序查找列不分大小写（DataCols）：只在大小写上不同的列名也已有，Add同样提示
            Dim taken As DataCol = t.DataTable.DataCols(column.ColumnName)
            If taken IsNot Nothing Then column.ColumnName = taken.Name
            t.BaseTable.Columns.Add(column)
        Catch ex As Exception
            MessageBox.Show(owner, ex.Message, owner.Text)
            Return False
        End Try
        ' Called only once the column is in BaseTable.
        t.ColumnsChanged()
        Return True
    End Function

    Private Sub frmAddDataColumn_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Index 0 maps to String in DataTypes, so the dialog opens with the string type, and the
        ' handler below enables Length.
        cmbDataType.SelectedIndex = 0
    End Sub

    Private Sub cmbDataType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDataType.SelectedIndexChanged
        ' Only the limited string type takes a length; Text and every non-string type leave
        ' MaxLength unset.
        Length.Enabled = DataTypes(cmbDataType.SelectedIndex) = ColumnDataTypeEnum.String
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim column As New DataColumn(txtName.Text.Trim, GetSystemType(DataTypes(cmbDataType.SelectedIndex)))
        If Length.Enabled Then column.MaxLength = CInt(Length.Value)
        ' When the caption is left blank, the DataColumn's Caption reads back as its ColumnName.
        If txtCaption.Text <> "" Then column.Caption = txtCaption.Text
        ' On failure the dialog stays open with the entered values, so the user can correct them.
        If AddColumn(Me, column) Then Me.DialogResult = DialogResult.OK
    End Sub
End Class
