Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.IO
Imports System.Windows.Forms.Design
Imports Evvivia

''' <summary>
''' xUnit runs classes in the GlobalProperties collection one at a time, which these tests need
''' because WithProject replaces the program-wide project held by GlobalProperties.
''' </summary>
<Collection("GlobalProperties")>
Public Class PropertySheetJobTests

    ''' <summary>
    ''' Test double that plays two roles: the type-descriptor context handed to selectors and
    ''' editors, and the editor service they ask that context for. Instance is what the context
    ''' reports as the edited object, and Result and Typed decide what ShowDialog does.
    ''' </summary>
    Private Class Context
        Implements ITypeDescriptorContext, IWindowsFormsEditorService
        Public Instance As Object
        Public Result As DialogResult
        Public Typed As String
        ''' <summary>
        ''' Container and PropertyDescriptor are auto-properties that are never assigned here, so
        ''' they stay Nothing.
        ''' </summary>
        ReadOnly Property Container As IContainer Implements ITypeDescriptorContext.Container
        ''' <summary>
        ''' The name differs only to avoid clashing with the public Instance field.
        ''' ITypeDescriptorContext.Instance returns that field, which the selector tests set to the
        ''' sheet under test.
        ''' </summary>
        ReadOnly Property InstanceValue As Object Implements ITypeDescriptorContext.Instance
            Get
                Return Instance
            End Get
        End Property
        ReadOnly Property PropertyDescriptor As PropertyDescriptor Implements ITypeDescriptorContext.PropertyDescriptor
        ''' <summary>
        ''' Returning True lets any pending change go ahead. OnComponentChanged does nothing.
        ''' </summary>
        Function OnComponentChanging() As Boolean Implements ITypeDescriptorContext.OnComponentChanging
            Return True
        End Function
        Sub OnComponentChanged() Implements ITypeDescriptorContext.OnComponentChanged
        End Sub
        ''' <summary>
        ''' Only a request for IWindowsFormsEditorService resolves, to this same object. Every other
        ''' service request gets Nothing.
        ''' </summary>
        Function GetService(ByVal t As Type) As Object Implements IServiceProvider.GetService
            Return If(t Is GetType(IWindowsFormsEditorService), Me, Nothing)
        End Function
        Sub CloseDropDown() Implements IWindowsFormsEditorService.CloseDropDown
        End Sub
        Sub DropDownControl(ByVal c As Control) Implements IWindowsFormsEditorService.DropDownControl
        End Sub
        ''' <summary>
        ''' Does not show the form. It appends Typed to the editor text of the passed form, which
        ''' must be a CodeEditorForm or CType throws, and then returns Result as if the user had
        ''' closed the dialog that way.
        ''' </summary>
        Function ShowDialog(ByVal f As Form) As DialogResult Implements IWindowsFormsEditorService.ShowDialog
            CType(f, CodeEditorForm).MyCodeEditor1.Editor.Text &= Typed
            Return Result
        End Function
    End Class

    ''' <summary>Opens a two-table project the way the program does and runs the check.</summary>
    Private Shared Sub WithProject(ByVal check As Action)
        ' Table 订单 gets a string column 产品 and an integer column 数量, and table 产品 gets one string
        ' column 名称. The column 订单.产品 therefore has the same name as the table 产品.
        Dim ds As New System.Data.DataSet("Project")
        ds.Tables.Add("订单").Columns.Add("产品", GetType(String))
        ds.Tables("订单").Columns.Add("数量", GetType(Integer))
        ds.Tables.Add("产品").Columns.Add("名称", GetType(String))
        ' A GUID file name in the temp folder keeps runs apart. WriteSchema stores the column
        ' types, so the project reloads with the same schema.
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".xml")
        ds.WriteXml(path, System.Data.XmlWriteMode.WriteSchema)
        GlobalProperties.Initialize(New ObjectModel.ReadOnlyCollection(Of String)({path}))
        Try
            ' The form is shown and stays alive only while check runs. The Finally block deletes
            ' the temp file even when check throws.
            Using f As New MainForm
                f.Show()
                check()
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub ColumnSheetSettersReachTheColumnTheyConfigure()
        WithProject(
            Sub()
                ' The sheet wraps the project's own column object. Setting TreeDataTable through
                ' the sheet must show up in that same column's TreeSourceTable.
                Dim col = GlobalProperties.DataTables("订单").DataCols.First(Function(c) c.Name = "产品")
                Dim sheet As New DataColumnProperty(col)
                sheet.TreeDataTable = "产品"
                Assert.Equal("产品", col.TreeSourceTable)
            End Sub)
    End Sub

    <Fact>
    Public Sub PropertySorterListsASheetByPropertyOrderThenName()
        ' No project is opened; only the sheet's property attributes are examined.
        Dim sheet As New ColumnProperties
        Dim props = TypeDescriptor.GetConverter(sheet).GetProperties(Nothing, sheet, New Attribute() {BrowsableAttribute.Yes})
        Dim keys = props.Cast(Of PropertyDescriptor).Select(
            Function(p) Tuple.Create(CType(p.Attributes(GetType(PropertyOrderAttribute)), PropertyOrderAttribute).Order, p.Name)).ToList
        Assert.Equal("AllowEdit", keys(0).Item2)
        Assert.DoesNotContain("Caption", keys.Select(Function(k) k.Item2))
        ' Each adjacent pair must have a strictly lower Order, or an equal Order and an ordinally
        ' smaller name. For example, (1,"B") comes before (2,"A"), which comes before (2,"B"). Two
        ' identical keys fail the check.
        For i = 1 To keys.Count - 1
            Assert.True(keys(i - 1).Item1 < keys(i).Item1 OrElse
                        (keys(i - 1).Item1 = keys(i).Item1 AndAlso String.CompareOrdinal(keys(i - 1).Item2, keys(i).Item2) < 0),
                        keys(i - 1).Item2 & " before " & keys(i).Item2)
        Next
    End Sub

    <Fact>
    Public Sub SelectorsListTheOpenProjectsTablesAndTheChosenTablesColumns()
        WithProject(
            Sub()
                Dim sheet As New ColumnProperties With {.DataSource = "产品"}
                Dim ctx As New Context With {.Instance = sheet}
                ' Tables are expected in the order WithProject added them. Columns come from the
                ' table named by the context sheet's DataSource, so 产品 yields only 名称.
                Assert.Equal({"订单", "产品"}, New DataTableSelector().GetStandardValues(ctx).Cast(Of String))
                Assert.Equal({"名称"}, New DataColumnSelecter().GetStandardValues(ctx).Cast(Of String))
                sheet.DataSource = "订单"
                ' The result is sorted before comparing, so the order in which 订单's columns come
                ' back is not checked.
                Assert.Equal({"产品", "数量"}, New DataColumnSelecter().GetStandardValues(ctx).Cast(Of String).OrderBy(Function(s) s))
                ' An unknown table name and a Nothing DataSource must both give an empty list
                ' rather than throw.
                sheet.DataSource = "无此表"
                Assert.Empty(New DataColumnSelecter().GetStandardValues(ctx))
                sheet.DataSource = Nothing
                Assert.Empty(New DataColumnSelecter().GetStandardValues(ctx))
            End Sub)
    End Sub

    <Fact>
    Public Sub ColumnListsOnControlSheetsFollowTheSheetsDataSource()
        WithProject(
            Sub()
                For Each sheet As Object In {New ComboboxProperty, New ListBoxProperty, New CheckedListBoxProperty, New CheckedComboBoxProperty, New DataColumnProperty(Nothing)}
                    ' DataSource is set through its PropertyDescriptor, the way a property grid
                    ' writes it, so each of the five sheet types needs a writable property with
                    ' that exact name.
                    TypeDescriptor.GetProperties(sheet)("DataSource").SetValue(sheet, "产品")
                    Assert.Equal({"名称"}, New DataColumnSelecter().GetStandardValues(New Context With {.Instance = sheet}).Cast(Of String))
                Next
            End Sub)
    End Sub

    <Fact>
    Public Sub CodeEditorEditsAnEventScriptInAModalEditorAndKeepsTheOldOneOnCancel()
        Dim editor As New CodeEditor
        ' Modal style means the property grid opens a dialog for this value rather than a
        ' drop-down.
        Assert.Equal(UITypeEditorEditStyle.Modal, editor.GetEditStyle(Nothing))
        Dim old As New EventString("a = 1")
        Dim ctx As New Context With {.Result = DialogResult.OK, .Typed = ":b = 2"}
        ' With OK and Typed ":b = 2", the fake ShowDialog appends to the editor text that starts
        ' as "a = 1", so the returned script reads "a = 1:b = 2".
        Assert.Equal("a = 1:b = 2", editor.EditValue(ctx, ctx, old).ToString)
        ctx.Result = DialogResult.Cancel
        ' Cancel must hand back the very same EventString instance, not an equal copy.
        Assert.Same(old, editor.EditValue(ctx, ctx, old))
        ' An empty ServiceContainer offers no IWindowsFormsEditorService, and the editor must then
        ' return the old value as it is.
        Assert.Same(old, editor.EditValue(Nothing, New System.ComponentModel.Design.ServiceContainer, old))
    End Sub

    <Fact>
    Public Sub NumericAndFormatInputsRejectWhatTheControlCannotShow()
        Dim sheet As New NumericComboBoxProperty
        Dim box As New CustomNumericComboBox
        ' Binding joins the sheet to the combo box, so writes through Value reach box.Text.
        sheet.Bind(New ControlHolder(ControlTypeEnum.NumericComboBox, box, Nothing))
        sheet.Value = "-12.5"
        Assert.Equal("-12.5", sheet.Value)
        Assert.Equal("-12.5", box.Text)
        ' Non-numeric text throws ArgumentException with the message 只能是数字, and the previous value
        ' -12.5 stays in place.
        Assert.Equal("只能是数字", Assert.Throws(Of ArgumentException)(Sub() sheet.Value = "abc").Message)
        Assert.Equal("-12.5", sheet.Value)
        ' An empty string is accepted and clears the value.
        sheet.Value = ""
        Assert.Equal("", sheet.Value)
        ' All three format strings are rejected. FormatString is still Nothing afterwards, so a
        ' rejected value is never stored.
        Assert.Throws(Of ArgumentException)(Sub() sheet.FormatString = "N5")
        Assert.Throws(Of ArgumentException)(Sub() sheet.FormatString = "P3")
        Assert.Throws(Of ArgumentException)(Sub() sheet.FormatString = "")
        Assert.Null(sheet.FormatString)
    End Sub
End Class
