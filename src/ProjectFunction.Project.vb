Imports System.ComponentModel

Partial Public Module ProjectFunction

    '项目设置（ProjectSettings）和表格外观（LookAndFeelProperty）各保存在一个项目自用表中，每个属性一行：名称和值
    Friend Const ProjectSettingsTable As String = "ProjectSettings"
    ''' <summary>
    ''' Both tables hold Name and Value string columns, which StoreProperties creates on first
    ''' store.
    ''' </summary>
    Friend Const LookAndFeelTable As String = "LookAndFeel"

    ''' <summary>
    ''' 读出项目文件中保存的项目设置；没有保存过的属性取其默认值（DefaultValue）
    ''' </summary>
    Friend Function LoadProjectSettings() As ProjectSettings
        Dim settings As New ProjectSettings
        ' Defaults are set first and stored values override them, so properties missing from the
        ' table keep their default.
        ResetToDefaults(settings)
        LoadProperties(settings, ProjectSettingsTable)
        Return settings
    End Function

    ''' <summary>
    ''' 把当前项目设置写入项目自用表，随项目保存
    ''' </summary>
    Friend Sub StoreProjectSettings()
        If _projectSettings IsNot Nothing Then StoreProperties(_projectSettings, ProjectSettingsTable)
    End Sub

    ''' <summary>
    ''' 打开项目时按项目设置备份：备份目录已设、备份周期不为 None，且自上次备份（LastBackUpdate）起已过一天、一周或一月（或从未备份）时，
    ''' 把项目文件复制到备份目录，文件名带上日期，包括附件时附件文件夹复制在它旁边，并记下备份日期；备份目录不能用时提示
    ''' </summary>
    Friend Sub BackupProject(ByVal path As String)
        Dim settings As ProjectSettings = _projectSettings
        If String.IsNullOrEmpty(settings.BackupPath) OrElse settings.BackPeriod = PeriodEnum.None Then Exit Sub
        Dim last As Date = settings.LastBackUpdate
        ' Any period other than Day or Week counts as a month. For example, a weekly backup last
        ' made on the 3rd is due again on the 10th.
        Dim due As Date = If(settings.BackPeriod = PeriodEnum.Day, last.AddDays(1), If(settings.BackPeriod = PeriodEnum.Week, last.AddDays(7), last.AddMonths(1)))
        ' Date.MinValue marks a project that was never backed up, so it is backed up at once.
        If last <> Date.MinValue AndAlso Now < due Then Exit Sub
        Try
            ' A relative BackupPath is resolved against the project file's folder, while a rooted
            ' one is used as it is.
            Dim folder As String = IO.Path.Combine(IO.Path.GetDirectoryName(path), settings.BackupPath)
            ' The name is the project file name, an underscore and the date as yyyyMMdd, plus the
            ' original extension. A second backup on the same day overwrites the first.
            Dim name As String = IO.Path.Combine(folder, IO.Path.GetFileNameWithoutExtension(path) & "_" & Now.ToString("yyyyMMdd"))
            IO.Directory.CreateDirectory(folder)
            IO.File.Copy(path, name & IO.Path.GetExtension(path), True)
            Dim attachments As String = CommonFunction.GetAttachPath()
            If settings.IncludeAttatchMents AndAlso IO.Directory.Exists(attachments) Then My.Computer.FileSystem.CopyDirectory(attachments, name & "_Attachments", True)
        Catch ex As Exception When TypeOf ex Is IO.IOException OrElse TypeOf ex Is UnauthorizedAccessException OrElse TypeOf ex Is ArgumentException OrElse TypeOf ex Is NotSupportedException OrElse TypeOf ex Is InvalidOperationException
            ' Only these exception types are caught. On any of them LastBackUpdate stays
            ' unchanged, so the next opening tries again.
            MessageBox.Show("无法备份项目到 " & settings.BackupPath & "：" & ex.Message, "备份")
            Exit Sub
        End Try
        ' The date is recorded only after a successful copy, and StoreProjectSettings writes it
        ' into the table that is saved with the project.
        settings.LastBackUpdate = Now
        StoreProjectSettings()
    End Sub

    ''' <summary>
    ''' 读出项目文件中保存的表格外观；没有保存过的属性取其默认值
    ''' </summary>
    Friend Function LoadLookAndFeel() As LookAndFeelProperty
        Dim lf As New LookAndFeelProperty
        ResetToDefaults(lf)
        LoadProperties(lf, LookAndFeelTable)
        Return lf
    End Function

    ''' <summary>
    ''' 把各个带默认值（DefaultValue）的可写属性设为默认值
    ''' </summary>
    Private Sub ResetToDefaults(ByVal target As Object)
        For Each pd As PropertyDescriptor In TypeDescriptor.GetProperties(target)
            Dim attr As DefaultValueAttribute = CType(pd.Attributes(GetType(DefaultValueAttribute)), DefaultValueAttribute)
            ' Read-only properties and those without DefaultValue keep whatever the constructor
            ' set.
            If attr Is Nothing OrElse pd.IsReadOnly Then Continue For
            pd.SetValue(target, attr.Value)
        Next
    End Sub

    ''' <summary>
    ''' 项目自用表 name 中保存有属性时，把它们读入 target 并返回 True
    ''' </summary>
    Friend Function LoadProperties(ByVal target As Object, ByVal name As String) As Boolean
        ' Returns False without touching target when there is no project data or the table was
        ' never stored, so the defaults stay.
        If FriendProperties.DbDataset Is Nothing OrElse Not FriendProperties.DbDataset.Tables.Contains(SystemTablePrefix & name) Then Return False
        Dim props As PropertyDescriptorCollection = TypeDescriptor.GetProperties(target)
        For Each row As DataRow In SystemTable(name).Rows
            Dim pd As PropertyDescriptor = props.Find(CStr(row("Name")), False)
            ' Rows naming no property or a read-only one, and DBNull values, are ignored.
            If pd Is Nothing OrElse pd.IsReadOnly OrElse IsDBNull(row("Value")) Then Continue For
            If pd.PropertyType Is GetType(EventString) Then
                pd.SetValue(target, New EventString(CStr(row("Value"))))
            Else
                ' Values are converted with the invariant culture, matching StoreProperties, so a
                ' stored 1.5 reads back as 1.5 under any locale.
                pd.SetValue(target, pd.Converter.ConvertFromInvariantString(CStr(row("Value"))))
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' 把 source 的各个可写属性写入项目自用表 name
    ''' </summary>
    Friend Sub StoreProperties(ByVal source As Object, ByVal name As String)
        Dim table As System.Data.DataTable = SystemTable(name)
        If table.Columns.Count = 0 Then
            table.Columns.Add("Name", GetType(String))
            table.Columns.Add("Value", GetType(String))
        End If
        ' Clearing first leaves one row per currently stored property.
        table.Rows.Clear()
        For Each pd As PropertyDescriptor In TypeDescriptor.GetProperties(source)
            Dim value As Object = pd.GetValue(source)
            ' A property whose value is Nothing gets no row, so the next load gives it its
            ' DefaultValue rather than Nothing.
            If pd.IsReadOnly OrElse value Is Nothing Then Continue For
            If TypeOf value Is EventString Then
                table.Rows.Add(pd.Name, value.ToString)
            Else
                table.Rows.Add(pd.Name, pd.Converter.ConvertToInvariantString(value))
            End If
        Next
    End Sub

End Module
