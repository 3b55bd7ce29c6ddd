Option Compare Text
''' <summary>
''' Option Compare Text makes String comparisons in this class ignore case.
''' </summary>
Public Class frmSaveExtendTableSetting
    ''' <summary>
    ''' Saves an extended setting of one kind for a table under a name typed or picked in ComboBox1,
    ''' editing its items in a PropertyGrid the constructor builds. Load lists the existing names.
    ''' It preselects the table's last grouping or cross name when that name is listed, which loads
    ''' its row into the sheet through ComboBox1_SelectedIndexChanged; otherwise the sheet starts
    ''' from a new setting. OK saves whatever object the sheet shows under the trimmed name.
    ''' </summary>
    Private m_Table As Table
    Private m_Type As ExtendTablePropertyTypeEnum
    Private m_Name As String

    ''' <summary>
    ''' 编辑设置表各项的属性表，在窗口中建立
    ''' </summary>
    Friend WithEvents Sheet As PropertyGrid

    ''' <summary>
    ''' 为 table 保存 kind 类型的扩展设置：在属性表中编辑设置的各项，以输入或选择的名称保存
    ''' </summary>
    Friend Sub New(ByVal table As Table, ByVal kind As ExtendTablePropertyTypeEnum)
        InitializeComponent()
        m_Table = table
        m_Type = kind
        Sheet = New PropertyGrid With {.Name = "Sheet", .Location = New Point(12, 40), .Size = New Size(348, 300), .TabIndex = 2, .Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right}
        Controls.Add(Sheet)
        Text = "保存" & Table.ExtendKindCaption(kind)
    End Sub

    ''' <summary>
    ''' 列出本表这一类型已有的设置，先显示最近应用的分组表或交叉表设置，否则为新的设置
    ''' </summary>
    Private Sub frmSaveExtendTableSetting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        For Each r As DataRow In Table.ExtendSettingsTable.Select(m_Table.ExtendSettingFilter(m_Type))
            ComboBox1.Items.Add(r("Name"))
        Next
        ' Only group and cross settings have a remembered name; other kinds start with Nothing.
        m_Name = If(m_Type = ExtendTablePropertyTypeEnum.GroupTable, m_Table._groupingName, If(m_Type = ExtendTablePropertyTypeEnum.CrossTable, m_Table._crossName, Nothing))
        ' Setting SelectedItem raises SelectedIndexChanged, which fills the sheet from the stored
        ' row.
        If m_Name IsNot Nothing AndAlso ComboBox1.Items.Contains(m_Name) Then ComboBox1.SelectedItem = m_Name Else Sheet.SelectedObject = Table.NewExtendSheet(m_Type)
    End Sub

    ''' <summary>
    ''' 选中已有的设置时显示它的各项
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' Single quotes in the name are doubled so that a name such as it's stays a valid filter
        ' literal.
        Dim row As DataRow = Table.ExtendSettingsTable.Select(m_Table.ExtendSettingFilter(m_Type) & " AND Name = '" & CStr(ComboBox1.SelectedItem).Replace("'", "''") & "'").FirstOrDefault
        If row IsNot Nothing Then Sheet.SelectedObject = Table.LoadExtendSetting(row)
    End Sub

    ''' <summary>
    ''' 以输入的名称保存设置，同名的设置被替换
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Typing a name that is not listed keeps the sheet's current object, so an existing
        ' setting can be saved under a new name.
        m_Name = ComboBox1.Text.Trim
        If m_Name = "" Then
            MessageBox.Show(Me, "请输入设置的名称！", Text)
            Exit Sub
        End If
        m_Table.SaveExtendSetting(m_Type, m_Name, Sheet.SelectedObject)
        Me.DialogResult = DialogResult.OK
    End Sub
End Class
