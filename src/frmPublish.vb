Imports Microsoft.CodeAnalysis
Imports Microsoft.CodeAnalysis.VisualBasic

Public Class frmPublish
    ''' <summary>
    ''' Filled from stored settings on load and refreshed from the controls just before publishing;
    ''' Compile reads it only after that refresh.
    ''' </summary>
    Private PublishInfo As PublishProperty

    ''' <summary>
    ''' 显示项目保存的发布设置；没有设置过的程序文件放在项目文件夹下的“发布”文件夹中
    ''' </summary>
    Private Sub frmPublish_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        PublishInfo = New PublishProperty
        ProjectFunction.LoadProperties(PublishInfo, "Publish")
        ' With no saved file name the default is a subfolder beside the project, e.g. a project at
        ' C:\p\demo.prj gives C:\p\发布\demo.exe; with no project file the box stays empty.
        If String.IsNullOrEmpty(PublishInfo.FileName) AndAlso Not String.IsNullOrEmpty(GlobalProperties.ProjectFile) Then
            PublishInfo.FileName = IO.Path.Combine(IO.Path.GetDirectoryName(IO.Path.GetFullPath(GlobalProperties.ProjectFile)), "发布", IO.Path.GetFileNameWithoutExtension(GlobalProperties.ProjectFile) & ".exe")
        End If
        With PublishInfo
            txtFileName.Text = .FileName
            txtFileIcon.Text = .Icon
            txtSplashFile.Text = .SplashFile
            ' Files are stored as one CRLF-joined string (see btnPublish), so splitting with
            ' RemoveEmptyEntries restores the list and skips blank entries.
            If Not String.IsNullOrEmpty(.Files) Then lstFiles.Items.AddRange(.Files.Split(New String() {vbCrLf}, StringSplitOptions.RemoveEmptyEntries))
            txtAssemblyTitle.Text = .AssemblyTitle
            txtAssemblyDescription.Text = .AssemblyDescription
            txtAssemblyCompany.Text = .AssemblyCompany
            txtAssemblyProduct.Text = .AssemblyProduct
            txtAssemblyCopyright.Text = .AssemblyCopyright
            txtAssemblyTrademark.Text = .AssemblyTrademark
            txtAssemblyVersion.Text = .AssemblyVersion
            txtAssemblyFileVersion.Text = .AssemblyFileVersion
            chkSystemNenu.Checked = .SystemMenu
        End With
    End Sub

    Private Function PickFile(ByVal filter As String) As String
        Using dlg As New OpenFileDialog With {.Filter = filter}
            If dlg.ShowDialog(Me) = DialogResult.OK Then Return dlg.FileName
        End Using
        ' Nothing signals a cancelled dialog, and the callers then leave their controls unchanged.
        Return Nothing
    End Function

    Private Sub btnSelectIcon_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelectIcon.Click
        Dim file As String = PickFile("图标文件|*.ico")
        If file IsNot Nothing Then txtFileIcon.Text = file
    End Sub

    Private Sub btnSelectSplashFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelectSplashFile.Click
        Dim file As String = PickFile("图片文件|*.bmp;*.jpg;*.png;*.gif")
        If file IsNot Nothing Then txtSplashFile.Text = file
    End Sub

    Private Sub btnAddFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddFile.Click
        Dim file As String = PickFile("所有文件|*.*")
        ' Duplicates are ignored by exact string comparison against the items already listed.
        If file IsNot Nothing AndAlso Not lstFiles.Items.Contains(file) Then lstFiles.Items.Add(file)
    End Sub

    Private Sub btnAddFolder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddFolder.Click
        Using dlg As New FolderBrowserDialog
            If dlg.ShowDialog(Me) = DialogResult.OK AndAlso Not lstFiles.Items.Contains(dlg.SelectedPath) Then lstFiles.Items.Add(dlg.SelectedPath)
        End Using
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If lstFiles.SelectedIndex >= 0 Then lstFiles.Items.RemoveAt(lstFiles.SelectedIndex)
    End Sub

    ''' <summary>
    ''' 保存发布设置和项目，然后在程序文件所在的文件夹中写入：本程序及其程序集、项目文件、图标、启动画面、
    ''' 附带的文件和文件夹，以及带有程序集信息和图标、运行时用本程序打开项目的程序文件
    ''' </summary>
    Private Sub btnPublish_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPublish.Click
        ' Without an output name or a saved project file nothing is published and no message is
        ' shown.
        If txtFileName.Text.Trim = "" OrElse String.IsNullOrEmpty(GlobalProperties.ProjectFile) Then Return
        With PublishInfo
            .FileName = IO.Path.GetFullPath(txtFileName.Text.Trim)
            .Icon = txtFileIcon.Text
            .SplashFile = txtSplashFile.Text
            .Files = String.Join(vbCrLf, lstFiles.Items.Cast(Of String))
            .AssemblyTitle = txtAssemblyTitle.Text
            .AssemblyDescription = txtAssemblyDescription.Text
            .AssemblyCompany = txtAssemblyCompany.Text
            .AssemblyProduct = txtAssemblyProduct.Text
            .AssemblyCopyright = txtAssemblyCopyright.Text
            .AssemblyTrademark = txtAssemblyTrademark.Text
            .AssemblyVersion = txtAssemblyVersion.Text
            .AssemblyFileVersion = txtAssemblyFileVersion.Text
            .SystemMenu = chkSystemNenu.Checked
        End With
        ' Settings are stored and the grid's pending edit committed before SaveProject, so the
        ' project file copied below holds the current settings and data.
        ProjectFunction.StoreProperties(PublishInfo, "Publish")
        MainForm.Instance.Grid.EndEdit()
        ProjectFunction.SaveProject()
        Dim folder As String = IO.Path.GetDirectoryName(PublishInfo.FileName)
        IO.Directory.CreateDirectory(folder)
        ' CodeBase gives a file URI; LocalPath turns it into a plain path to this program's
        ' executable.
        Dim program As String = New Uri(GetType(MainForm).Assembly.CodeBase).LocalPath
        ' Copies the executable and, recursively, the referenced assemblies found beside it.
        CopyAssembly(program, folder)
        '发布的程序文件在自己的应用程序域中运行本程序，用本程序的配置（程序集重定向）
        If IO.File.Exists(program & ".config") Then IO.File.Copy(program & ".config", PublishInfo.FileName & ".config", True)
        Dim project As String = IO.Path.GetFileName(GlobalProperties.ProjectFile)
        IO.File.Copy(GlobalProperties.ProjectFile, IO.Path.Combine(folder, project), True)
        ' The icon and splash file go first, then the extra list; blank entries are skipped,
        ' folders are copied whole and files keep their own name, overwriting earlier copies in
        ' the output folder.
        For Each file As String In {PublishInfo.Icon, PublishInfo.SplashFile}.Concat(lstFiles.Items.Cast(Of String))
            If String.IsNullOrEmpty(file) Then Continue For
            If IO.Directory.Exists(file) Then
                ' TrimEnd drops a trailing separator so GetFileName yields the folder's own name,
                ' e.g. C:\data\img\ is copied to folder\img.
                My.Computer.FileSystem.CopyDirectory(file, IO.Path.Combine(folder, IO.Path.GetFileName(file.TrimEnd(IO.Path.DirectorySeparatorChar))), True)
            Else
                IO.File.Copy(file, IO.Path.Combine(folder, IO.Path.GetFileName(file)), True)
            End If
        Next
        ' Compiling comes last, after every file is in place; an empty string closes the form with
        ' OK, otherwise the errors are shown and the form stays open.
        Dim errors As String = Compile(project)
        If errors <> "" Then
            MessageBox.Show(Me, errors, Text)
            Return
        End If
        DialogResult = DialogResult.OK
    End Sub

    ''' <summary>
    ''' 把程序集及其所在文件夹中被它引用的程序集复制到 folder
    ''' </summary>
    Private Shared Sub CopyAssembly(ByVal file As String, ByVal folder As String)
        Dim target As String = IO.Path.Combine(folder, IO.Path.GetFileName(file))
        ' An existing target stops the recursion, which both ends reference cycles and skips
        ' assemblies already copied, including any left by an earlier publish.
        If IO.File.Exists(target) Then Return
        IO.File.Copy(file, target)
        ' Only references that exist as Name.dll in the referencing file's own folder are
        ' followed, so framework assemblies stored elsewhere are not copied.
        For Each name As Reflection.AssemblyName In Reflection.Assembly.ReflectionOnlyLoadFrom(file).GetReferencedAssemblies
            Dim reference As String = IO.Path.Combine(IO.Path.GetDirectoryName(file), name.Name & ".dll")
            If IO.File.Exists(reference) Then CopyAssembly(reference, folder)
        Next
    End Sub

    ''' <summary>
    ''' 编译发布的程序文件：程序集信息取自发布设置，图标取自所选图标，运行时用本程序打开 project；返回编译错误
    ''' </summary>
    Private Function Compile(ByVal project As String) As String
        ' Turns a value into a VB string literal: null becomes an empty literal and quotes are
        ' doubled, e.g. a"b becomes "a""b".
        Dim q As Func(Of String, String) = Function(s) """" & If(s, "").Replace("""", """""") & """"
        ' The generated program carries the publish settings as assembly attributes and, when run,
        ' executes this program's assembly from its own folder with the copied project file as the
        ' only argument.
        Dim source As String = String.Join(vbCrLf, {
            "<Assembly: System.Reflection.AssemblyTitle(" & q(PublishInfo.AssemblyTitle) & ")>",
            "<Assembly: System.Reflection.AssemblyDescription(" & q(PublishInfo.AssemblyDescription) & ")>",
            "<Assembly: System.Reflection.AssemblyCompany(" & q(PublishInfo.AssemblyCompany) & ")>",
            "<Assembly: System.Reflection.AssemblyProduct(" & q(PublishInfo.AssemblyProduct) & ")>",
            "<Assembly: System.Reflection.AssemblyCopyright(" & q(PublishInfo.AssemblyCopyright) & ")>",
            "<Assembly: System.Reflection.AssemblyTrademark(" & q(PublishInfo.AssemblyTrademark) & ")>",
            "<Assembly: System.Reflection.AssemblyVersion(" & q(PublishInfo.AssemblyVersion) & ")>",
            "<Assembly: System.Reflection.AssemblyFileVersion(" & q(PublishInfo.AssemblyFileVersion) & ")>",
            "Module Program",
            "    Sub Main()",
            "        Dim folder As String = System.AppDomain.CurrentDomain.BaseDirectory",
            "        System.AppDomain.CurrentDomain.ExecuteAssembly(System.IO.Path.Combine(folder, " & q(IO.Path.GetFileName(GetType(MainForm).Assembly.Location)) & "), New String() {System.IO.Path.Combine(folder, " & q(project) & ")})",
            "    End Sub",
            "End Module"})
        ' The assembly is named after the output file, references only mscorlib and System, and
        ' embeds the VB core runtime so it does not depend on Microsoft.VisualBasic.dll.
        Dim compilation As VisualBasicCompilation = VisualBasicCompilation.Create(IO.Path.GetFileNameWithoutExtension(PublishInfo.FileName),
            {VisualBasicSyntaxTree.ParseText(source)},
            {MetadataReference.CreateFromFile(GetType(Object).Assembly.Location), MetadataReference.CreateFromFile(GetType(Uri).Assembly.Location)},
            New VisualBasicCompilationOptions(OutputKind.WindowsApplication).WithEmbedVbCoreRuntime(True))
        ' The icon stream stays open until Emit has used the resources, and the Finally block
        ' disposes it even when compilation or file creation throws.
        Dim icon As IO.Stream = If(String.IsNullOrEmpty(PublishInfo.Icon), Nothing, IO.File.OpenRead(PublishInfo.Icon))
        Try
            ' The Win32 resources get a version block built from the assembly attributes, no
            ' manifest, and the chosen icon when one was given.
            Using resources As IO.Stream = compilation.CreateDefaultWin32Resources(True, True, Nothing, icon), output As IO.FileStream = IO.File.Create(PublishInfo.FileName)
                Dim result As Emit.EmitResult = compilation.Emit(output, win32Resources:=resources)
                ' Only error-severity diagnostics are returned, one per line; warnings are dropped
                ' and a clean build yields an empty string.
                Return String.Join(vbCrLf, From d As Diagnostic In result.Diagnostics Where d.Severity = DiagnosticSeverity.Error Select text = d.ToString())
            End Using
        Finally
            If icon IsNot Nothing Then icon.Dispose()
        End Try
    End Function
End Class
