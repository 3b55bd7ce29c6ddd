Imports System.ComponentModel

Partial Public Module ProjectFunction

    '项目设置（ProjectSettings）保存在这个项目自用表中，每个属性一行：名称和值
    Private Const ProjectSettingsTable As String = "ProjectSettings"

    ''' <summary>
    ''' 读出项目文件中保存的项目设置；没有保存过的属性取其默认值（DefaultValue）
    ''' </summary>
    Friend Function LoadProjectSettings() As ProjectSettings
        Dim settings As New ProjectSettings
        Dim props As PropertyDescriptorCollection = TypeDescriptor.GetProperties(settings)
        For Each pd As PropertyDescriptor In props
            If pd.CanResetValue(settings) Then pd.ResetValue(settings)
        Next
        If FriendProperties.DbDataset Is Nothing OrElse Not FriendProperties.DbDataset.Tables.Contains(SystemTablePrefix & ProjectSettingsTable) Then Return settings
        For Each row As DataRow In SystemTable(ProjectSettingsTable).Rows
            Dim pd As PropertyDescriptor = props.Find(CStr(row("Name")), False)
            If pd Is Nothing OrElse pd.IsReadOnly OrElse IsDBNull(row("Value")) Then Continue For
            If pd.PropertyType Is GetType(EventString) Then
                pd.SetValue(settings, New EventString(CStr(row("Value"))))
            Else
                pd.SetValue(settings, pd.Converter.ConvertFromInvariantString(CStr(row("Value"))))
            End If
        Next
        Return settings
    End Function

    ''' <summary>
    ''' 把当前项目设置写入项目自用表，随项目保存
    ''' </summary>
    Friend Sub StoreProjectSettings()
        If _projectSettings Is Nothing Then Exit Sub
        Dim table As System.Data.DataTable = SystemTable(ProjectSettingsTable)
        If table.Columns.Count = 0 Then
            table.Columns.Add("Name", GetType(String))
            table.Columns.Add("Value", GetType(String))
        End If
        table.Rows.Clear()
        For Each pd As PropertyDescriptor In TypeDescriptor.GetProperties(_projectSettings)
            Dim value As Object = pd.GetValue(_projectSettings)
            If pd.IsReadOnly OrElse value Is Nothing Then Continue For
            If TypeOf value Is EventString Then
                table.Rows.Add(pd.Name, value.ToString)
            Else
                table.Rows.Add(pd.Name, pd.Converter.ConvertToInvariantString(value))
            End If
        Next
    End Sub

End Module
