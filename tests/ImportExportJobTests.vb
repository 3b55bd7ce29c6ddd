Imports System.IO
Imports Evvivia

<Collection("GlobalProperties")>
Public Class ImportExportJobTests

    <Theory>
    <InlineData(".xlsx")>
    <InlineData(".xls")>
    Public Sub ABookSavedToAFileLoadsBackWithItsCellsStylesAndLayout(ByVal extension As String)
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & extension)
        Try
            Dim book As New C1.C1Excel.C1XLBook()
            Dim sheet = book.Sheets(0)
            sheet(0, 0).Value = "产品"
            sheet(0, 0).Style.FontBold = True
            sheet(1, 0).Value = "PD01"
            sheet(1, 1).Value = 3
            sheet(1, 2).Value = New Date(2026, 1, 2)
            sheet.Columns(0).Width = 2100
            sheet.Rows.Frozen = 1
            book.Save(path)

            Dim loaded As New C1.C1Excel.C1XLBook()
            loaded.Load(path)
            Dim s = loaded.Sheets(0)
            Assert.Equal("产品", s(0, 0).Text)
            Assert.True(s(0, 0).Style.FontBold)
            Assert.Equal("PD01", s(1, 0).Value)
            Assert.Equal(3.0, s(1, 1).Value)
            Assert.Equal(New Date(2026, 1, 2), s(1, 2).Value)
            Assert.InRange(s.Columns(0).Width, 2000, 2200)
            Assert.Equal(1, s.Rows.Frozen)
        Finally
            File.Delete(path)
        End Try
    End Sub

End Class
