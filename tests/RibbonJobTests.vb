Imports System.ComponentModel
Imports System.IO
Imports Evvivia

<Collection("GlobalProperties")>
Public Class RibbonJobTests

    <Fact>
    Public Sub ScriptsCanCountAndWalkTheRibbonTabsAndContextMenusOfAnOpenedProject()
        Dim ds As New System.Data.DataSet("Project")
        ds.Tables.Add("订单").Columns.Add("产品", GetType(String))
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".xml")
        ds.WriteXml(path, System.Data.XmlWriteMode.WriteSchema)
        GlobalProperties.Initialize(New ObjectModel.ReadOnlyCollection(Of String)({path}))
        Try
            Using f As New MainForm
                f.Show()
                Assert.Equal(0, GlobalProperties.RibbonTabs.Count)
                Assert.Empty(GlobalProperties.RibbonTabs.Cast(Of Object))
                Assert.Empty(GlobalProperties.ContextMenus.Cast(Of Object))
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub NewRibbonItemsStartWithTheSettingsTheirSheetsShowAsDefault()
        For Each item As Object In {New RibbonButton2, New RibbonTextBox, New RibbonToolBar, New RibbonToggleGroup, New RibbonGroup, New RibbonTab}
            For Each pd As PropertyDescriptor In TypeDescriptor.GetProperties(item)
                Dim def = CType(pd.Attributes(GetType(DefaultValueAttribute)), DefaultValueAttribute)
                If def IsNot Nothing AndAlso TypeOf def.Value Is Boolean AndAlso pd.PropertyType Is GetType(Boolean) Then
                    Assert.True(def.Value.Equals(pd.GetValue(item)), item.GetType().Name & "." & pd.Name)
                End If
            Next
        Next
    End Sub
End Class
