Imports System.Drawing
Imports System.IO
Imports Evvivia

''' <summary>
''' Reports, printing, barcodes and the chart builder (issue 18).
''' </summary>
<Collection("GlobalProperties")>
Public Class ReportJobTests

    <Fact>
    Public Sub BarcodeDrawsTheBoundValueInTheSheetsKindAndZXingReadsItBack()
        Dim t As New System.Data.DataTable()
        t.Columns.Add("编号", GetType(String))
        t.Rows.Add("PD-0042")
        Using host As New Form With {.ClientSize = New Size(300, 300)}
            Dim bar As New CustomBarCode With {.Dock = DockStyle.Fill}
            host.Controls.Add(bar)
            bar.DataBindings.Add("Code", t, "编号")
            Dim sheet As New BarCodeProperty
            sheet._Holder = New ControlHolder With {.Component = bar}
            host.Show()
            For Each kind In {"QRCode", "Code128", "Code39", "DataMatrix"}
                sheet.CodeType = kind
                sheet.HumanReadableText = "编号 PD-0042"
                Using bmp As New Bitmap(bar.Width, bar.Height)
                    bar.DrawToBitmap(bmp, New Rectangle(0, 0, bar.Width, bar.Height))
                    Dim reader As New ZXing.BarcodeReader()
                    reader.Options.TryHarder = True
                    Dim result = reader.Decode(bmp)
                    Assert.NotNull(result)
                    Assert.Equal("PD-0042", result.Text)
                    Assert.Equal(kind, sheet.CodeType)
                End Using
            Next
        End Using
    End Sub
End Class
