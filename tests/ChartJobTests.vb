Imports System.IO
Imports C1.Win.C1Chart
Imports Evvivia

''' <summary>
''' xUnit runs the classes of one collection one after another, so these tests never share
''' GlobalProperties or the default main window at the same time.
''' </summary>
<Collection("GlobalProperties")>
Public Class ChartJobTests

    ''' <summary>
    ''' Opens a project in the program's own main window (the default instance the chart builder reads)
    ''' and shows the chart builder over it.
    ''' </summary>
    Private Shared Sub WithChartBuilder(ByVal header As String(), ByVal test As Action(Of MainForm, frmBuildChart))
        ' The project holds a single table with one integer column, written with its schema so the
        ' column type survives reading it back.
        Dim ds As New System.Data.DataSet("Project")
        ds.Tables.Add("订单").Columns.Add("数量", GetType(Integer))
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".xml")
        ds.WriteXml(path, System.Data.XmlWriteMode.WriteSchema)
        GlobalProperties.Initialize(New ObjectModel.ReadOnlyCollection(Of String)({path}))
        ' The chart builder reads this default instance, so the chart header has to be filled here
        ' and not on a new MainForm.
        Dim main = Evvivia.My.MyProject.Forms.MainForm
        Try
            main.Show()
            For Each line In header
                ' The header lines go into the chart before the builder is created, because the
                ' builder reads them when it opens.
                main.Chart.Header.LabelItems.Add(New ChartLabelItem(line))
            Next
            Using f As New frmBuildChart()
                f.Show()
                test(main, f)
            End Using
        Finally
            ' Clearing the default instance makes the next test get a fresh main window, and the
            ' empty argument list resets the global project state.
            Evvivia.My.MyProject.Forms.MainForm = Nothing
            GlobalProperties.Initialize(New ObjectModel.ReadOnlyCollection(Of String)(New String() {}))
            File.Delete(path)
        End Try
    End Sub

    Private Shared Function Lines(ByVal items As ChartLabelItemCollection) As String()
        Return items.Cast(Of ChartLabelItem)().Select(Function(i) i.Content).ToArray()
    End Function

    <Fact>
    Public Sub OpeningTheBuilderShowsTheChartHeaderAndListsTheChartAndFitTypes()
        WithChartBuilder({"销售", "2026"},
            Sub(main, f)
                ' Each chart line comes back followed by a newline, the last one too.
                Assert.Equal("销售" & Environment.NewLine & "2026" & Environment.NewLine, f.HeaderText.Text)
                Assert.Equal({"销售", "2026"}, Lines(main.Chart.Header.LabelItems))
                ' The Y2 type list has one entry per ChartTypeEnum value, and the fit list has one
                ' per FitTypeEnum value.
                Assert.Equal([Enum].GetValues(GetType(ChartTypeEnum)).Length, f.lstY2Type.Items.Count)
                Assert.Equal([Enum].GetValues(GetType(FitTypeEnum)).Length, f.FitType.Items.Count)
            End Sub)
    End Sub

    <Fact>
    Public Sub EditingHeaderOrFooterTextRebuildsOneChartLinePerNonEmptyLine()
        WithChartBuilder({"旧标题"},
            Sub(main, f)
                ' The blank line between the two words adds no empty chart line, so the header
                ' keeps two items.
                f.HeaderText.Text = "一" & vbCrLf & vbCrLf & "二"
                Assert.Equal({"一", "二"}, Lines(main.Chart.Header.LabelItems))
                ' A trailing line break gives no extra empty footer item.
                f.FooterText.Text = "脚注" & vbCrLf
                Assert.Equal({"脚注"}, Lines(main.Chart.Footer.LabelItems))
            End Sub)
    End Sub

    <Fact>
    Public Sub StackingAndIntervalsEnableTheirDependentInputs()
        WithChartBuilder({},
            Sub(main, f)
                ' A stacked chart disables the cluster width. A minor interval of zero disables
                ' the minor grid or mark that depends on it.
                f.chkStacked.Checked = True
                Assert.False(f.BarClusterWidth.Enabled)
                f.chkStacked.Checked = False
                Assert.True(f.BarClusterWidth.Enabled)
                f.AxixXMinor.Value = 1
                Assert.True(f.AxixXMinorGrid.Enabled)
                f.AxixXMinor.Value = 0
                Assert.False(f.AxixXMinorGrid.Enabled)
                f.AxisY2Min.Value = 5
                f.AxixY2Minor.Value = 0
                Assert.False(f.AxixY2MinorMark.Enabled)
                f.AxixY2Minor.Value = 2
                Assert.True(f.AxixY2MinorMark.Enabled)
            End Sub)
    End Sub
End Class
