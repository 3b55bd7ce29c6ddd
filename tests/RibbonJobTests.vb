Imports System.ComponentModel
Imports System.IO
Imports Evvivia

''' <summary>
''' Shares the GlobalProperties collection so xUnit runs it apart from parallel tests on that shared
''' state.
''' </summary>
<Collection("GlobalProperties")>
Public Class RibbonJobTests

    <Fact>
    Public Sub NewRibbonItemsStartWithTheSettingsTheirSheetsShowAsDefault()
        For Each item As Object In {New RibbonButton2, New RibbonTextBox, New RibbonToolBar, New RibbonToggleGroup, New RibbonGroup, New RibbonTab}
            For Each pd As PropertyDescriptor In TypeDescriptor.GetProperties(item)
                Dim def = CType(pd.Attributes(GetType(DefaultValueAttribute)), DefaultValueAttribute)
                ' Only Boolean properties whose DefaultValue is itself a Boolean are checked, and
                ' a fresh item must hold that value. The failure message names the type and
                ' property.
                If def IsNot Nothing AndAlso TypeOf def.Value Is Boolean AndAlso pd.PropertyType Is GetType(Boolean) Then
                    Assert.True(def.Value.Equals(pd.GetValue(item)), item.GetType().Name & "." & pd.Name)
                End If
            Next
        Next
    End Sub
End Class
