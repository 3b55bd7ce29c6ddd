Option Compare Text
Imports System.ComponentModel
Imports System.Reflection
Imports Microsoft.CodeAnalysis
Imports Microsoft.CodeAnalysis.VisualBasic

''' <summary>
''' 项目代码：把项目属性中各事件的代码和自定义函数编译为内存中的程序集（FriendProperties.CurrentProjectAssembly），
''' 填好各个缓存的MethodInfo，并在事件发生时以事件参数执行。
''' </summary>
Friend Module EventCode

    '项目事件所在的类和自定义函数所在的类
    Friend Const ProjectClassName As String = "ProjectEvents"
    ''' <summary>
    ''' BuildSource always emits both classes, even when empty, so their names are fixed.
    ''' </summary>
    Friend Const FunctionClassName As String = "UserFunctionCode"
    '自定义函数所在的项目自用表：每行一个函数，名称（Name）和代码（Code）
    Friend Const UserFunctionsTable As String = "UserFunctions"

    ''' <summary>
    ''' 一段代码：所在类、方法名、方法头和方法尾，以及它在生成的源代码中所占的行
    ''' </summary>
    Private Class CodeSlot
        Friend Name As String
        ''' <summary>
        ''' Which of TableName and ItemName is set decides the dictionary Compile files the method
        ''' in. TableName is set for table and form code, ItemName for ribbon items.
        ''' </summary>
        Friend TableName As String
        Friend ItemName As String
        Friend ClassName As String
        Friend MethodName As String
        Friend Header As String
        Friend Footer As String
        Friend Code As String
        ''' <summary>
        ''' Zero-based indexes into the generated source. FirstLine is the method header, CodeLine
        ''' is the first line of user code, and LastLine is the footer. They map compiler errors
        ''' back to a slot.
        ''' </summary>
        Friend FirstLine As Integer
        Friend CodeLine As Integer
        Friend LastLine As Integer
    End Class

    '编译好的项目事件（按事件名）和自定义函数（按函数名）
    Private _methods As New Dictionary(Of String, MethodInfo)(StringComparer.OrdinalIgnoreCase)
    Private _functions As New Dictionary(Of String, MethodInfo)(StringComparer.OrdinalIgnoreCase)
    '各表的表属性（GridSettings）中编译好的事件：表名、事件名
    Private _tableMethods As New Dictionary(Of String, MethodInfo)(StringComparer.OrdinalIgnoreCase)
    '功能区设计中各项目编译好的事件：项目名、事件名
    Private _itemMethods As New Dictionary(Of String, MethodInfo)(StringComparer.OrdinalIgnoreCase)
    '执行出错后已报告过的代码，每次编译后重新报告
    Private _reported As New HashSet(Of MethodInfo)
    '编译好的各段代码的名称（如Button1.Click），执行出错时报告
    Private _names As New Dictionary(Of MethodInfo, String)

    ''' <summary>
    ''' 最近一次编译的错误，每条为“位置 第N行：错误信息”
    ''' </summary>
    Friend ReadOnly Errors As New List(Of String)

#Region "编译"

    ''' <summary>
    ''' 编译当前项目的代码：有错误的事件或函数报告其行号和错误信息后不再执行，其余照常编译执行
    ''' </summary>
    Friend Sub Compile()
        ' All caches are cleared first, so code removed since the last compile stops running and
        ' each method's runtime errors are reported again.
        Errors.Clear()
        _reported.Clear()
        _names.Clear()
        _methods.Clear()
        _functions.Clear()
        _tableMethods.Clear()
        _itemMethods.Clear()
        Dim slots As List(Of CodeSlot) = CollectSlots()
        Dim asm As Assembly = Nothing
        ' Each pass compiles, drops the slots that hold errors and compiles the rest again. One
        ' bad event or function therefore does not disable the others.
        Do While slots.Count > 0
            Dim source As String = BuildSource(slots)
            Dim diagnostics As IEnumerable(Of Diagnostic) = Nothing
            asm = CompileSource(source, diagnostics)
            If asm IsNot Nothing Then Exit Do
            Dim bad As New List(Of CodeSlot)
            For Each d As Diagnostic In diagnostics
                Dim line As Integer = d.Location.GetLineSpan().StartLinePosition.Line
                ' The range includes the header and footer, so errors caused by user code that
                ' reach the footer still land on its slot.
                Dim slot As CodeSlot = slots.FirstOrDefault(Function(s) line >= s.FirstLine AndAlso line <= s.LastLine)
                ' An error outside every slot, for example on a class line, cannot be attributed.
                ' It drops all slots, which ends the loop.
                If slot Is Nothing Then
                    Errors.Add(d.GetMessage(Globalization.CultureInfo.CurrentUICulture))
                    bad.AddRange(slots)
                    Continue For
                End If
                Errors.Add(String.Format("{0} 第{1}行：{2}", slot.Name, Math.Max(1, line - slot.CodeLine + 1), d.GetMessage(Globalization.CultureInfo.CurrentUICulture)))
                If Not bad.Contains(slot) Then bad.Add(slot)
            Next
            slots.RemoveAll(Function(s) bad.Contains(s))
        Loop
        ' No assembly is kept when no slot survived, or when there was never any code and the loop
        ' did not run.
        FriendProperties.CurrentProjectAssembly = If(slots.Count > 0, asm, Nothing)
        If FriendProperties.CurrentProjectAssembly IsNot Nothing Then
            For Each s As CodeSlot In slots
                Dim m As MethodInfo = asm.GetType(s.ClassName).GetMethod(s.MethodName)
                _names(m) = s.Name
                ' The project class goes to the event dictionary. Table and form slots are checked
                ' before ribbon items.
                If s.ClassName = ProjectClassName Then
                    _methods(s.MethodName) = m
                ElseIf s.TableName IsNot Nothing Then
                    _tableMethods(s.TableName & "|" & s.MethodName) = m
                ElseIf s.ItemName IsNot Nothing Then
                    _itemMethods(s.ItemName & "|" & s.MethodName) = m
                Else
                    ' User functions are keyed by their name after the "函数 " prefix: a slot named
                    ' "函数 Sum" is keyed "Sum", while its method is F-numbered.
                    _functions(s.Name.Substring(s.Name.IndexOf(" ") + 1)) = m
                End If
            Next
        End If
        ' Runs even when nothing compiled, so the cached MethodInfos from the previous assembly
        ' are replaced with Nothing.
        FillCaches()
        ' OnIdle checks this flag on every idle message instead of looking up the method.
        FriendProperties.ExecuteProjectSystemIdle = Method("SystemIdle") IsNot Nothing
        ' The folder watcher follows the settings as of this compile.
        If SharedState._projectSettings IsNot Nothing Then WatchFiles(SharedState._projectSettings)
        ' Compile errors are shown at once rather than deferred.
        If Errors.Count > 0 Then ReportError("项目代码编译错误：" & vbCrLf & String.Join(vbCrLf, Errors), False)
    End Sub

    ''' <summary>
    ''' 项目的全部代码：项目事件和自定义函数，各为一个方法
    ''' </summary>
    Friend Function Source() As String
        ' Builds the same source that Compile would compile, from freshly collected slots.
        Return BuildSource(CollectSlots())
    End Function

    ''' <summary>
    ''' 项目属性中有代码的各个事件，以及项目的各个自定义函数
    ''' </summary>
    Private Function CollectSlots() As List(Of CodeSlot)
        Dim slots As New List(Of CodeSlot)
        If SharedState._projectSettings IsNot Nothing Then
            ' Every EventString property with non-blank text becomes a method of the project class
            ' named after the event.
            For Each pd As PropertyDescriptor In TypeDescriptor.GetProperties(SharedState._projectSettings)
                If pd.PropertyType IsNot GetType(EventString) Then Continue For
                Dim value As Object = pd.GetValue(SharedState._projectSettings)
                If value Is Nothing OrElse value.ToString.Trim = "" Then Continue For
                slots.Add(New CodeSlot With {.Name = pd.Name, .ClassName = ProjectClassName, .MethodName = pd.Name, .Code = value.ToString,
                    .Header = "Public Shared Sub " & pd.Name & "(ByVal e As Global." & ArgsType(pd.Name).FullName & ")", .Footer = "End Sub"})
            Next
        End If
        If FriendProperties.DbDataset Is Nothing Then Return slots
        For Each bt As System.Data.DataTable In FriendProperties.DbDataset.Tables
            ' System tables carry no table event code.
            If bt.TableName.StartsWith(ProjectFunction.SystemTablePrefix, StringComparison.OrdinalIgnoreCase) Then Continue For
            ' The class number is the slot count so far, which keeps it unique. A table without
            ' code adds no slots, and its class is never emitted.
            Dim className As String = "Table" & slots.Count
            Dim sheet As GridSettings = ProjectFunction.LoadSheet(Of GridSettings)(bt.TableName)
            For Each pd As PropertyDescriptor In TypeDescriptor.GetProperties(sheet)
                If pd.PropertyType IsNot GetType(EventString) Then Continue For
                Dim value As Object = pd.GetValue(sheet)
                If value Is Nothing OrElse value.ToString.Trim = "" Then Continue For
                slots.Add(New CodeSlot With {.Name = bt.TableName & "." & pd.Name, .TableName = bt.TableName, .ClassName = className, .MethodName = pd.Name, .Code = value.ToString,
                    .Header = "Public Shared Sub " & pd.Name & "(ByVal e As Global." & ArgsType(pd.Name).FullName & ")", .Footer = "End Sub"})
            Next
        Next
        If FriendProperties.DbDataset.Tables.Contains(ProjectFunction.SystemTablePrefix & "Ribbon") Then
            For Each row As DataRow In ProjectFunction.SystemTable("Ribbon").Rows
                ' Rows of the Ribbon type are skipped; all other item types are scanned for event
                ' code.
                If row.RowState = DataRowState.Deleted OrElse CInt(row("Type")) = RibbonItemTypeEnum.Ribbon Then Continue For
                Dim className As String = "Item" & slots.Count
                Dim sheet As RibbonItem2 = Ribbon.Sheet(row)
                For Each pd As PropertyDescriptor In TypeDescriptor.GetProperties(sheet)
                    If pd.PropertyType IsNot GetType(EventString) Then Continue For
                    Dim value As Object = pd.GetValue(sheet)
                    If value Is Nothing OrElse value.ToString.Trim = "" Then Continue For
                    slots.Add(New CodeSlot With {.Name = CStr(row("Name")) & "." & pd.Name, .ItemName = CStr(row("Name")), .ClassName = className, .MethodName = pd.Name, .Code = value.ToString,
                        .Header = "Public Shared Sub " & pd.Name & "(ByVal e As Global." & ItemArgsType(sheet).FullName & ")", .Footer = "End Sub"})
                Next
            Next
        End If
        ' Form slots are numbered after everything collected so far.
        slots.AddRange(FormSlots(slots.Count))
        If FriendProperties.DbDataset.Tables.Contains(ProjectFunction.SystemTablePrefix & UserFunctionsTable) Then
            For Each row As DataRow In ProjectFunction.SystemTable(UserFunctionsTable).Rows
                ' Rows without a name are skipped. Empty code gives an empty function body.
                If row.RowState = DataRowState.Deleted OrElse IsDBNull(row("Name")) Then Continue For
                ' Methods get generated names "F" plus the slot count, so a function's user-facing
                ' name never has to be a valid identifier. _functions maps that name back to the
                ' method.
                Dim name As String = "F" & slots.Count
                slots.Add(New CodeSlot With {.Name = "函数 " & CStr(row("Name")), .ClassName = FunctionClassName, .MethodName = name, .Code = If(IsDBNull(row("Code")), "", CStr(row("Code"))),
                    .Header = "Public Shared Function " & name & "(ByVal ParamArray Args() As Object) As Object", .Footer = "End Function"})
            Next
        End If
        Return slots
    End Function

    ''' <summary>
    ''' 生成源代码：每个类中各段代码成为一个方法，并记下每段代码所占的行
    ''' </summary>
    Private Function BuildSource(ByVal slots As List(Of CodeSlot)) As String
        Dim lines As New List(Of String)
        ' Union ensures the project class and the function class exist even when no slot uses
        ' them.
        For Each className As String In slots.Select(Function(s) s.ClassName).Union({ProjectClassName, FunctionClassName}).Distinct.ToList
            lines.Add("Public Class " & className)
            For Each s As CodeSlot In slots.Where(Function(x) x.ClassName = className)
                s.FirstLine = lines.Count
                lines.Add(s.Header)
                s.CodeLine = lines.Count
                ' CRLF is normalised to LF before splitting, so each code line takes exactly one
                ' source line and the error mapping stays exact.
                lines.AddRange(s.Code.Replace(vbCrLf, vbLf).Split(CChar(vbLf)))
                s.LastLine = lines.Count
                lines.Add(s.Footer)
            Next
            lines.Add("End Class")
        Next
        ' Joining with LF keeps the compiler's line numbering equal to the list indexes.
        Return String.Join(vbLf, lines)
    End Function

    ''' <summary>
    ''' 把源代码编译为内存中的程序集；有错误时返回Nothing，diagnostics为各个错误
    ''' </summary>
    Private Function CompileSource(ByVal source As String, ByRef diagnostics As IEnumerable(Of Diagnostic)) As Assembly
        ' Option Strict Off, Infer On, Explicit On and Compare Text apply to all project code. The
        ' global imports spare user code its own Imports lines.
        Dim options As New VisualBasicCompilationOptions(OutputKind.DynamicallyLinkedLibrary,
            globalImports:=GlobalImport.Parse("System", "System.Collections.Generic", "System.Drawing", "System.Linq", "System.Windows.Forms", "Microsoft.VisualBasic", "Evvivia"),
            optionStrict:=OptionStrict.Off, optionInfer:=True, optionExplicit:=True, optionCompareText:=True)
        ' Each compile uses a new assembly name, so its output can be loaded next to the
        ' assemblies of earlier compiles. Assemblies loaded this way stay loaded for the life of
        ' the process.
        Dim compilation As VisualBasicCompilation = VisualBasicCompilation.Create("ProjectCode" & Guid.NewGuid.ToString("N"),
            {VisualBasicSyntaxTree.ParseText(source)}, References(), options)
        Using ms As New IO.MemoryStream
            Dim result As Microsoft.CodeAnalysis.Emit.EmitResult = compilation.Emit(ms)
            ' Only errors are kept; warnings never drop a slot. diagnostics is assigned even on
            ' success.
            diagnostics = result.Diagnostics.Where(Function(d) d.Severity = DiagnosticSeverity.Error).ToList
            If Not result.Success Then Return Nothing
            ' The assembly is loaded from the in-memory bytes, and no file is written.
            Return Assembly.Load(ms.ToArray)
        End Using
    End Function

    Private _references As List(Of MetadataReference)

    ''' <summary>
    ''' 代码引用的程序集：框架的常用程序集，以及本程序和它所用的控件库，使代码能用到GlobalProperties和各个表
    ''' </summary>
    Private Function References() As List(Of MetadataReference)
        ' The reference list is built once and reused by every later compile.
        If _references IsNot Nothing Then Return _references
        _references = New List(Of MetadataReference)
        For Each t As Type In {GetType(Object), GetType(Uri), GetType(Enumerable), GetType(System.Data.DataRow), GetType(Color), GetType(Form), GetType(Xml.XmlNode), GetType(Constants), GetType(GlobalProperties), GetType(C1.Win.C1FlexGrid.C1FlexGrid), GetType(ComponentModel.Component)}
            ' Several of these types share an assembly. Comparing Display, which is the file path
            ' for file references, adds each assembly once.
            If Not _references.Any(Function(r) r.Display = t.Assembly.Location) Then _references.Add(MetadataReference.CreateFromFile(t.Assembly.Location))
        Next
        ' Facades\netstandard.dll beside the core library is needed by libraries built against
        ' .NET Standard. It is added only when the file is present.
        Dim netstandard As String = IO.Path.Combine(IO.Path.GetDirectoryName(GetType(Object).Assembly.Location), "Facades", "netstandard.dll")
        If IO.File.Exists(netstandard) Then _references.Add(MetadataReference.CreateFromFile(netstandard))
        Return _references
    End Function

    ''' <summary>
    ''' 事件代码所得参数的类型
    ''' </summary>
    Friend Function ArgsType(ByVal eventName As String) As Type
        ' The type chosen here becomes the parameter type in the generated header, so it must
        ' match what the program later passes to Run. Otherwise Invoke throws and Run reports the
        ' error. Event names not listed get EventArgs.
        Select Case eventName
            Case "MainTableChanging", "MainTableChanged", "CurrentTableChanged", "CurrentChanged", "BeforeLoad", "AfterLoad", "BeforeFilter", "AfterFilter", "BeforeSort", "AfterSort", "AfterScroll"
                Return GetType(TableEventArgs)
            Case "PositionChanged", "BeforeSelChange", "AfterSelChange", "BeforeMoveRow", "AfterMoveRow", "BeforeDragColumn", "AfterDragColumn", "BeforeFreezeColumn", "AfterFreezeColumn", "BeforeResizeColumn", "AfterResizeColumn", "BeforeResizeRow", "AfterResizeRow"
                Return GetType(RowColPositionEventArgs)
            Case "BeforeSelRangeChange", "AfterSelRangeChange"
                Return GetType(CellRangeChangeEventArgs)
            Case "KeyDown", "KeyUp"
                Return GetType(KeyEventArgs)
            Case "KeyDownEdit", "KeyUpEdit", "KeyPressEdit"
                Return GetType(KeyEditEventArgs)
            Case "BeforeOpenProject"
                Return GetType(CancelEventArgs)
            Case "FileCreated", "FileDeleted", "FileChanged"
                Return GetType(IO.FileSystemEventArgs)
            Case "DataReceived"
                Return GetType(DataReceivedEventArgs)
            Case "BeforeShowContextMenu"
                Return GetType(ContextMenuEventArgs)
            Case "BeforeBuild", "AfterBuild"
                Return GetType(BuildEventArgs)
            Case "BuildDetail"
                Return GetType(DetailEventArgs)
            Case "BuildPageHeader"
                Return GetType(PageHeaderEventArgs)
            Case "BuildPageFooter"
                Return GetType(PageFooterEventArgs)
            Case "BuildGroupHeader"
                Return GetType(GroupHeaderEventArgs)
            Case "BuildGroupFooter"
                Return GetType(GroupFooterEventArgs)
            Case "PrepareEdit", "StartEdit", "SetupEditor", "ValidateEdit", "AfterEdit", "ChangeEdit", "CellButtonClick", "DataColChanging", "DataColChanged",
                 "BeforeSaveDataRow", "BeforeAddDataRow", "DataRowAdding", "DataRowAdded", "BeforeDeleteDataRow", "DataRowDeleting", "DataRowDeleted",
                 "BeforeLockDataRow", "AfterLockDataRow", "BeforeUnlockDataRow", "AfterUnlockDataRow", "BeforeCheckRow", "AfterCheckRow",
                 "DrawCell", "BeforeDrawRow", "Click", "DoubleClick", "MouseEnterCell", "MouseLeaveCell", "BeforeAttachFile", "BeforeOpenFile", "BeforeAddFile"
                Return GetType(RowColEventArgs)
        End Select
        Return GetType(EventArgs)
    End Function

    ''' <summary>
    ''' 功能区项目的事件代码所得参数的类型：按项目的代码类别（CodeCategory）为“类别EventArgs”，如ContextCommandEventArgs；没有这样的类型时为EventArgs
    ''' </summary>
    Private Function ItemArgsType(ByVal sheet As Object) As Type
        ' Example: category "ContextCommand" looks for the type "ContextCommandEventArgs" in this
        ' module's namespace and assembly. A missing attribute or missing type falls back to
        ' EventArgs.
        Dim category As CodeCategoryAttribute = CType(Attribute.GetCustomAttribute(sheet.GetType, GetType(CodeCategoryAttribute)), CodeCategoryAttribute)
        Dim t As Type = If(category Is Nothing, Nothing, GetType(EventCode).Assembly.GetType(GetType(EventCode).Namespace & "." & category.Category & "EventArgs"))
        Return If(t, GetType(EventArgs))
    End Function

    ''' <summary>
    ''' 把编译好的事件代码填入程序缓存的MethodInfo
    ''' </summary>
    Private Sub FillCaches()
        ' A ProjectProperty is created if none exists, so the assignments below always have a
        ' target.
        If FriendProperties.CurrentProjectProperty Is Nothing Then FriendProperties.CurrentProjectProperty = New ProjectProperty
        With FriendProperties.CurrentProjectProperty
            ' Method returns Nothing for events without compiled code, so each assignment also
            ' clears a stale entry from the previous compile.
            .DrawCellMethod = Method("DrawCell")
            .BeforeDrawRowMethod = Method("BeforeDrawRow")
            .PrepareEditMethod = Method("PrepareEdit")
            .StartEditMethod = Method("StartEdit")
            .AfterEditMethod = Method("AfterEdit")
            .BeforeSaveRowMethod = Method("BeforeSaveDataRow")
            .BeforeDeleteDataRowMethod = Method("BeforeDeleteDataRow")
            .BeforeLockDataRowMethod = Method("BeforeLockDataRow")
            .BeforeUnlockDataRowMethod = Method("BeforeUnlockDataRow")
            .AfterLockDataRowMethod = Method("AfterLockDataRow")
            .AfterUnlockDataRowMethod = Method("AfterUnlockDataRow")
            .DataColChangedMethod = Method("DataColChanged")
            .DataColChangingMethod = Method("DataColChanging")
            .DataRowAddingMethod = Method("DataRowAdding")
            .DataRowAddedMethod = Method("DataRowAdded")
            .DataRowDeletedMethod = Method("DataRowDeleted")
            .DataRowDeletingMethod = Method("DataRowDeleting")
        End With
        ' Each data table refreshes its own table-level caches from _tableMethods.
        If GlobalProperties.DataTables IsNot Nothing Then
            For Each dt As DataTable In GlobalProperties.DataTables
                dt.FillEventCaches()
            Next
        End If
        ' The handlers on the project settings are filled only while project settings are loaded.
        If SharedState._projectSettings Is Nothing Then Exit Sub
        With SharedState._projectSettings
            .MouseEnterCellMethod = Method("MouseEnterCell")
            .MouseLeaveCellMethod = Method("MouseLeaveCell")
            ._keyDownHandler = Method("KeyDown")
            ._keyUpHandler = Method("KeyUp")
            ._attachBeforeHandler = Method("BeforeAttachFile")
            ._attachOpenHandler = Method("BeforeOpenFile")
            ._attachAddHandler = Method("BeforeAddFile")
            ._contextMenuHandler = Method("BeforeShowContextMenu")
            ._scrollHandler = Method("AfterScroll")
            ._initHandler = Method("Initialize")
            ._loadSettingHandler = Method("LoadUserSetting")
            ._startEditHandler = Method("StartEdit")
            ._validateEditHandler = Method("ValidateEdit")
            ._afterEditHandler = Method("AfterEdit")
            ._changeEditHandler = Method("ChangeEdit")
            ._pressEditHandler = Method("KeyPressEdit")
            ._keyDownEditHandler = Method("KeyDownEdit")
        End With
    End Sub

#End Region

#Region "执行"

    ''' <summary>
    ''' 程序启动时：主表、当前表变化和文件监视器的事件执行项目的事件代码
    ''' </summary>
    Friend Sub Hook()
        ' Each handler is removed before it is added, so calling Hook again leaves one
        ' subscription to these three events.
        RemoveHandler GlobalProperties.MainTableChanged, AddressOf OnMainTableChanged
        AddHandler GlobalProperties.MainTableChanged, AddressOf OnMainTableChanged
        RemoveHandler GlobalProperties.CurrentTableChanged, AddressOf OnCurrentTableChanged
        AddHandler GlobalProperties.CurrentTableChanged, AddressOf OnCurrentTableChanged
        RemoveHandler Application.Idle, AddressOf OnIdle
        AddHandler Application.Idle, AddressOf OnIdle
        AddHandler GlobalProperties.FileWatcher.Created, AddressOf OnFileEvent
        AddHandler GlobalProperties.FileWatcher.Deleted, AddressOf OnFileEvent
        AddHandler GlobalProperties.FileWatcher.Changed, AddressOf OnFileEvent
    End Sub

    ''' <summary>
    ''' 程序空闲时执行项目的SystemIdle代码（有的话）
    ''' </summary>
    Private Sub OnIdle(ByVal sender As Object, ByVal e As EventArgs)
        ' The flag is set by Compile, so idle time costs no lookup when there is no SystemIdle
        ' code.
        If FriendProperties.ExecuteProjectSystemIdle Then Raise("SystemIdle", EventArgs.Empty)
    End Sub

    Private Sub OnMainTableChanged(ByVal newMain As Table)
        Raise("MainTableChanged", New TableEventArgs(newMain))
    End Sub

    Private Sub OnCurrentTableChanged(ByVal newcur As Table)
        Raise("CurrentTableChanged", New TableEventArgs(newcur))
    End Sub

    ''' <summary>
    ''' 按项目设置监视文件夹（FWEnabled、FWPath、FWFilter）
    ''' </summary>
    Private Sub WatchFiles(ByVal settings As ProjectSettings)
        Dim watcher As IO.FileSystemWatcher = GlobalProperties.FileWatcher
        If watcher Is Nothing Then Exit Sub
        ' Stopped first, so a change of path or filter, or disabling the watcher, takes effect. It
        ' stays stopped when watching is off or the folder does not exist.
        watcher.EnableRaisingEvents = False
        If Not settings.FWEnabled OrElse Not IO.Directory.Exists(settings.FWPath) Then Exit Sub
        watcher.Path = settings.FWPath
        ' An empty filter watches every file.
        watcher.Filter = If(settings.FWFilter = "", "*.*", settings.FWFilter)
        watcher.EnableRaisingEvents = True
    End Sub

    '等待文件安静下来的事件：事件名|文件路径，及其计时器
    Private ReadOnly _quietTimers As New Dictionary(Of String, Timer)

    ''' <summary>
    ''' 文件监视器的事件在主窗口的线程上执行FileCreated、FileDeleted或FileChanged，见 RaiseWhenQuiet
    ''' </summary>
    Private Sub OnFileEvent(ByVal sender As Object, ByVal e As IO.FileSystemEventArgs)
        ' Any change type other than Created or Deleted is raised as FileChanged.
        Dim name As String = If(e.ChangeType = IO.WatcherChangeTypes.Created, "FileCreated", If(e.ChangeType = IO.WatcherChangeTypes.Deleted, "FileDeleted", "FileChanged"))
        Dim form As MainForm = MainForm.Instance
        ' FileSystemWatcher raises its events on a worker thread. These are marshalled to the main
        ' form's thread and pass through the quiet delay.
        If form IsNot Nothing AndAlso form.IsHandleCreated AndAlso form.InvokeRequired Then
            form.BeginInvoke(New MethodInvoker(Sub() RaiseWhenQuiet(name, e)))
        Else
            ' When no marshalling is possible or needed, the event code runs at once, without the
            ' quiet delay.
            Raise(name, e)
        End If
    End Sub

    ''' <summary>
    ''' 项目设置的延迟时间（FWDelay）为0时立即执行文件事件；否则同一文件的同一事件安静了这么多毫秒之后才执行，其间再有的只执行一次
    ''' </summary>
    Private Sub RaiseWhenQuiet(ByVal name As String, ByVal e As IO.FileSystemEventArgs)
        ' Without project settings the delay is 0, so events run at once.
        Dim delay As Integer = If(SharedState._projectSettings Is Nothing, 0, SharedState._projectSettings.FWDelay)
        If delay <= 0 Then
            Raise(name, e)
            Exit Sub
        End If
        ' Keyed by event name and full path, so Created and Changed for the same file are timed
        ' separately.
        Dim key As String = name & "|" & e.FullPath
        Dim timer As Timer = Nothing
        ' The timer's Tick runs on the UI thread. The handler removes the key and disposes the
        ' timer before the code runs, so an event raised during the code starts a new timer. The
        ' lambda keeps the first event's args, so later events only restart the timer.
        If Not _quietTimers.TryGetValue(key, timer) Then
            timer = New Timer
            _quietTimers(key) = timer
            AddHandler timer.Tick, Sub()
                                       _quietTimers.Remove(key)
                                       timer.Dispose()
                                       Raise(name, e)
                                   End Sub
        End If
        ' Restarting pushes the deadline back. With FWDelay 1000 and three changes to one file
        ' within 500 ms, FileChanged runs once, 1000 ms after the third change, with the first
        ' change's args.
        timer.Stop()
        timer.Interval = delay
        timer.Start()
    End Sub

    ''' <summary>
    ''' 编译好的事件代码，事件没有代码或代码有错误时为Nothing
    ''' </summary>
    Friend Function Method(ByVal eventName As String) As MethodInfo
        Dim m As MethodInfo = Nothing
        ' The lookup ignores case; a miss leaves m as Nothing.
        _methods.TryGetValue(eventName, m)
        Return m
    End Function

    ''' <summary>
    ''' 表tableName的表属性中编译好的事件代码，没有时为Nothing
    ''' </summary>
    Friend Function TableMethod(ByVal tableName As String, ByVal eventName As String) As MethodInfo
        Dim m As MethodInfo = Nothing
        ' Example key: "Orders|DataColChanging". The lookup ignores case.
        _tableMethods.TryGetValue(tableName & "|" & eventName, m)
        Return m
    End Function

    ''' <summary>
    ''' 功能区设计中项目itemName编译好的事件代码，没有时为Nothing
    ''' </summary>
    Friend Function ItemMethod(ByVal itemName As String, ByVal eventName As String) As MethodInfo
        Dim m As MethodInfo = Nothing
        ' Keys follow the same "item|event" shape, filled by Compile from the Ribbon table's rows.
        _itemMethods.TryGetValue(itemName & "|" & eventName, m)
        Return m
    End Function

    ''' <summary>
    ''' 主窗口中由设计生成的功能区和快捷菜单（其Tag为设计它的行）：各项目的事件发生时执行它在设计中的代码
    ''' </summary>
    Friend Sub HookRibbon(ByVal ribbon As C1.Win.C1Ribbon.C1Ribbon, ByVal menus As Dictionary(Of String, C1ContextMenu))
        ' Only tabs whose Tag is a DataRow come from the design. Their groups are offered too, and
        ' HookItem ignores any without code.
        For Each tab As C1.Win.C1Ribbon.RibbonTab In ribbon.Tabs.Where(Function(t) TypeOf t.Tag Is DataRow)
            HookItem(tab, tab.Name, EventArgs.Empty)
            For Each group As C1.Win.C1Ribbon.RibbonGroup In tab.Groups
                HookItem(group, group.Name, EventArgs.Empty)
                HookItems(group.Items)
            Next
        Next
        ' The application menu, the quick-access toolbar and the configuration toolbar items are
        ' scanned too. HookItems itself skips items that did not come from the design.
        For Each items As IEnumerable In {ribbon.ApplicationMenu.Items, ribbon.Qat.Items, ribbon.ConfigToolBar.Items}
            HookItems(items)
        Next
        For Each menu As C1ContextMenu In menus.Values.Where(Function(m) TypeOf m.Tag Is DataRow)
            ' The args wrap the menu and are created once here, so every firing of the menu's
            ' events receives the same object.
            HookItem(menu, menu.Name, New ContextMenuEventArgs(New RibbonMenu.ContextMenu With {.Menu = menu}))
            HookCommands(menu.CommandLinks)
        Next
    End Sub

    Private Sub HookItems(ByVal items As IEnumerable)
        For Each item As ToolStripItem In items
            ' Items not made from a design row are skipped, and so are their drop-down children.
            If Not TypeOf item.Tag Is DataRow Then Continue For
            Dim separator As C1.Win.C1Ribbon.RibbonSeparator = TryCast(item, C1.Win.C1Ribbon.RibbonSeparator)
            ' Separators get args wrapping the separator; other items get EventArgs.Empty.
            HookItem(item, item.Name, If(separator Is Nothing, CObj(EventArgs.Empty), New RibbonSeparatorEventArgs(New RibbonMenu.Separator With {.RibbonSeparator = separator})))
            If TypeOf item Is ToolStripDropDownItem Then HookItems(CType(item, ToolStripDropDownItem).DropDownItems)
        Next
    End Sub

    Private Sub HookCommands(ByVal links As C1.Win.C1Command.C1CommandLinks)
        For Each link As C1.Win.C1Command.C1CommandLink In links
            Dim menu As C1.Win.C1Command.C1CommandMenu = TryCast(link.Command, C1.Win.C1Command.C1CommandMenu)
            ' Command menus get ContextCommandMenuEventArgs and are searched recursively for
            ' sub-commands; plain commands get ContextCommandEventArgs.
            HookItem(link.Command, link.Command.Name, If(menu Is Nothing, CObj(New ContextCommandEventArgs(New RibbonMenu.ContextCommand(link))), New ContextCommandMenuEventArgs(New RibbonMenu.ContextCommandMenu(link))))
            If menu IsNot Nothing Then HookCommands(menu.CommandLinks)
        Next
    End Sub

    ''' <summary>
    ''' 项目item的每个与设计中有代码的事件同名的事件，发生时以参数e执行该代码
    ''' </summary>
    Private Sub HookItem(ByVal item As Object, ByVal itemName As String, ByVal e As Object)
        For Each ev As EventInfo In item.GetType.GetEvents
            ' Only events that have code at hook time are hooked. Code added by a later Compile
            ' needs another HookRibbon call.
            If ItemMethod(itemName, ev.Name) Is Nothing Then Continue For
            ' Copied into a local so each lambda keeps its own event name.
            Dim eventName As String = ev.Name
            ' The method is looked up again when the event fires, so recompiled code runs without
            ' rehooking. The real sender and args are ignored, and the prepared e is passed
            ' instead.
            Dim handler As EventHandler = Sub(sender, args) Run(ItemMethod(itemName, eventName), e)
            ' The EventHandler-shaped lambda is rebound to the event's own delegate type. This
            ' works for events whose delegate takes a sender and an EventArgs-derived argument.
            ev.AddEventHandler(item, [Delegate].CreateDelegate(ev.EventHandlerType, handler.Target, handler.Method))
        Next
    End Sub

    ''' <summary>
    ''' 执行事件eventName的代码（有的话）
    ''' </summary>
    Friend Sub Raise(ByVal eventName As String, ByVal e As Object)
        Run(Method(eventName), e)
    End Sub

    ''' <summary>
    ''' 表table的事件：执行事件eventName的项目代码，再执行表table的表属性中同名事件的代码（都是有的话）；table为Nothing时不执行
    ''' </summary>
    Friend Sub RaiseTable(ByVal eventName As String, ByVal table As Table, ByVal e As Object)
        If table Is Nothing Then Exit Sub
        Raise(eventName, e)
        ' The table's own code is looked up by its base table's name and runs after the project
        ' code, on the same args.
        If table.BaseTable IsNot Nothing Then Run(TableMethod(table.BaseTable.TableName, eventName), e)
    End Sub

    ''' <summary>
    ''' 以参数e执行编译好的代码m；m为Nothing时什么也不做。代码执行出错时报告一次错误，程序照常运行
    ''' </summary>
    Friend Sub Run(ByVal m As MethodInfo, ByVal e As Object)
        If m Is Nothing Then Exit Sub
        Try
            ' Static methods are invoked with no target, and the args go in as the single
            ' parameter.
            m.Invoke(Nothing, New Object() {e})
        Catch ex As Exception
            ' Invoke wraps the code's exception, so the inner one is used for the message.
            If TypeOf ex Is TargetInvocationException Then ex = ex.InnerException
            ' Each method is reported at most once per compile; later failures are swallowed. The
            ' name comes from _names, for example "Orders.AfterEdit", so the event source always
            ' carries on.
            If _reported.Add(m) Then ReportError(If(_names.ContainsKey(m), _names(m), m.Name) & "：" & ex.Message, True)
        End Try
    End Sub

    ''' <summary>
    ''' 执行名为name的自定义函数，返回其结果
    ''' </summary>
    Friend Function CallFunction(ByVal name As String, ByVal args() As Object) As Object
        Dim m As MethodInfo = Nothing
        ' Unknown names raise ArgumentException; the lookup ignores case.
        If Not _functions.TryGetValue(name, m) Then Throw New ArgumentException("没有名为" & name & "的自定义函数。")
        Try
            ' The caller's array becomes the ParamArray Args, so the function sees the caller's
            ' values as Args(0), Args(1) and so on.
            Return m.Invoke(Nothing, New Object() {args})
        Catch ex As TargetInvocationException
            ' Callers see the function's own exception rather than the reflection wrapper.
            Throw ex.InnerException
        End Try
    End Function

    ''' <summary>
    ''' 在主窗口上报告代码的错误，报告前执行BeforeShowErrorMessage；later为True（执行中的错误）时等当前事件处理完再显示，不打断表格的编辑和绘制
    ''' </summary>
    Private Sub ReportError(ByVal message As String, ByVal later As Boolean)
        Dim form As MainForm = MainForm.Instance
        ' Without a main form nothing is shown, and BeforeShowErrorMessage does not run either.
        If form Is Nothing Then Exit Sub
        ' If this code fails, Run reports it through ReportError again. The once-per-method rule
        ' stops that nesting after one extra report.
        Raise("BeforeShowErrorMessage", EventArgs.Empty)
        ' Deferring with BeginInvoke lets the current grid edit or paint finish before the modal
        ' box opens. This needs the form's handle; otherwise the box is shown at once.
        If later AndAlso form.IsHandleCreated Then
            form.BeginInvoke(New MethodInvoker(Sub() MessageBox.Show(form, message, "项目代码", MessageBoxButtons.OK, MessageBoxIcon.Error)))
        Else
            MessageBox.Show(form, message, "项目代码", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

#End Region

End Module
