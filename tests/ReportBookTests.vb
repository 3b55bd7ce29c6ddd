Imports Evvivia.XLS

Public Class ReportBookTests

    <Fact>
    Public Sub CellWrittenThroughTheBookReadsBackAndGrowsTheSheet()
        ' A new Book already holds at least one sheet. A cell written through a held Sheet
        ' reference must be readable through book.Sheets(0).
        Dim book As New Book()
        Dim sheet As Sheet = book.Sheets(0)
        sheet(3, 2).Value = "合计"
        Assert.Equal("合计", book.Sheets(0)(3, 2).Text)
        ' Writing row 3, column 2 grows the sheet to at least 4 rows and 3 columns.
        Assert.True(sheet.Rows.Count >= 4)
        Assert.True(sheet.Cols.Count >= 3)
    End Sub

    <Fact>
    Public Sub SheetsEnumerateEverySheet()
        Dim book As New Book()
        Dim n As Integer = 0
        For Each s As Sheet In book.Sheets
            n += 1
        Next
        Assert.True(n > 0)
        ' The For Each count must equal Sheets.Count, so the enumerator visits each sheet exactly
        ' once.
        Assert.Equal(book.Sheets.Count, n)
    End Sub
End Class
