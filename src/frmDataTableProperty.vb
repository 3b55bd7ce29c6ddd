Option Compare Text
Imports C1.Win
Imports C1.Win.C1Input
Imports C1.Win.C1FlexGrid
Imports System.Windows.Forms
''' <summary>
''' 数据表属性设置窗体
''' </summary>
Friend Class frmDataTableProperty
    ''' <summary>
    ''' 正在设置的数据表
    ''' </summary>
    Private m_DataTable As DataTable
    ''' <summary>
    ''' Edits the current table's settings in PropertyGrid1 and its current column's settings in
    ''' PropertyGrid2. Each change is applied to the table, the column and the grid as soon as it is
    ''' made. When a table event property is selected, txtCode edits that event's code and writes it
    ''' back into the settings; otherwise it shows a sample line that fetches the table by name. OK
    ''' saves the changed settings and compiles event code, and Cancel reloads the saved settings
    ''' when edits were made and not saved.
    ''' </summary>
    Private m_TableProperty As GridSettings
    Private m_TableName As String
    Private m_DisplayName As String
    ''' <summary>
    ''' True while the form writes txtCode.Text itself, so txtCode_TextChanged does not store that
    ''' text back as an edit.
    ''' </summary>
    Private m_IsLoading As Boolean
    ''' <summary>
    ''' Set by both PropertyGrid edits and code edits; OK saves only when it is set.
    ''' </summary>
    Private m_PropertyChanged As Boolean
    ''' <summary>
    ''' Set by OK after saving, so a later Cancel does not reload settings over the saved ones.
    ''' </summary>
    Private m_Applied As Boolean

    ''' <summary>
    ''' 左边是当前表的设置，右边是当前列的设置
    ''' </summary>
    Private Sub frmDataTableProperty_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        m_IsLoading = True
        m_DataTable = GlobalProperties.CurrentTable.DataTable
        m_TableName = m_DataTable.Name
        m_DisplayName = GlobalProperties.CurrentTable._displayName
        m_TableProperty = m_DataTable.Settings
        PropertyGrid1.SelectedObject = m_TableProperty
        ' When the table has no current column, PropertyGrid2 stays empty, and later methods test
        ' its SelectedObject to skip column work.
        If GlobalProperties.CurrentTable.CurrentColName IsNot Nothing Then PropertyGrid2.SelectedObject = CurrentCol.Settings
        SetCodeModel()
        Text = "表属性 - " & m_DisplayName
        m_IsLoading = False
    End Sub

    Private ReadOnly Property CurrentCol() As DataCol
        Get
            ' Looked up by name on each read, so it follows whatever column is current at the time
            ' of the call.
            Return m_DataTable.DataCols(GlobalProperties.CurrentTable.CurrentColName)
        End Get
    End Property

    ''' <summary>
    ''' Any change to the auto-set name option rebuilds through SetCodeModel.
    ''' </summary>
    Private Sub AutoSetNameChanged(ByVal sender As Object, ByVal e As EventArgs)
        SetCodeModel()
    End Sub

    ''' <summary>
    ''' Refresh repaints the form and its child controls right away.
    ''' </summary>
    Private Sub RefreshForm(ByVal sender As Object, ByVal e As EventArgs)
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' 在 txtCode 中写出脚本按表名取得本表的代码样例
    ''' </summary>
    Private Sub SetCodeModel()
        ' For a table named Orders this gives: Dim dt As DataTable = DataTables("Orders").
        txtCode.Text = "Dim dt As DataTable = DataTables(""" & m_TableName & """)"
    End Sub

    ''' <summary>
    ''' Raised after a PropertyGrid has already written the value: the change is applied to the
    ''' table and the grid at once.
    ''' </summary>
    Private Sub ValueChanged(ByVal o As Object, ByVal a As System.Windows.Forms.PropertyValueChangedEventArgs) Handles PropertyGrid1.PropertyValueChanged, PropertyGrid2.PropertyValueChanged
        m_PropertyChanged = True
        m_DataTable.ApplySettings()
        If PropertyGrid2.SelectedObject IsNot Nothing Then CurrentCol.ApplySettings()
        GlobalProperties.CurrentTable.ApplySettingsToGrid()
        MainForm.Instance.ShowTableIcons()
    End Sub

    ''' <summary>
    ''' 选中表的一个事件时，代码页显示并编辑它的代码；选中其它设置时显示按表名取得本表的代码样例
    ''' </summary>
    Private Sub PropertyGrid1_SelectedGridItemChanged(ByVal sender As Object, ByVal e As SelectedGridItemChangedEventArgs) Handles PropertyGrid1.SelectedGridItemChanged
        m_IsLoading = True
        ' A cleared selection gives Nothing here, which falls to the sample code branch.
        Dim d As System.ComponentModel.PropertyDescriptor = If(e.NewSelection Is Nothing, Nothing, e.NewSelection.PropertyDescriptor)
        If d IsNot Nothing AndAlso d.PropertyType Is GetType(EventString) Then
            ' The descriptor in Tag tells txtCode_TextChanged which event property to write.
            txtCode.Tag = d
            ' An event with no code shows as empty text.
            txtCode.Text = If(d.GetValue(m_TableProperty), "").ToString
        Else
            txtCode.Tag = Nothing
            SetCodeModel()
        End If
        m_IsLoading = False
    End Sub

    Private Sub txtCode_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtCode.TextChanged
        Dim d As System.ComponentModel.PropertyDescriptor = TryCast(txtCode.Tag, System.ComponentModel.PropertyDescriptor)
        If m_IsLoading OrElse d Is Nothing Then Exit Sub
        ' Empty text stores Nothing rather than an empty EventString.
        d.SetValue(m_TableProperty, If(txtCode.Text = "", Nothing, New EventString(txtCode.Text)))
        m_PropertyChanged = True
    End Sub

    ''' <summary>
    ''' 保存更改过的设置
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        If m_PropertyChanged Then
            ' Table settings are saved under the table name, and event code is compiled after that
            ' save.
            ProjectFunction.SaveSheet(m_TableProperty, m_TableName)
            EventCode.Compile()
            If PropertyGrid2.SelectedObject IsNot Nothing Then ProjectFunction.SaveSheet(PropertyGrid2.SelectedObject, CurrentCol.SettingsOwner)
            m_Applied = True
        End If
        Me.DialogResult = DialogResult.OK
    End Sub

    ''' <summary>
    ''' 放弃更改：恢复保存过的设置
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        ' Only reloads when something was edited and OK has not saved it; the grid and icons are
        ' then refreshed from the reloaded settings.
        If m_PropertyChanged AndAlso Not m_Applied Then
            m_DataTable.ReloadSettings()
            If PropertyGrid2.SelectedObject IsNot Nothing Then CurrentCol.ReloadSettings()
            GlobalProperties.CurrentTable.ApplySettingsToGrid()
            MainForm.Instance.ShowTableIcons()
        End If
    End Sub
End Class
