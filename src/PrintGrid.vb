Option Compare Text
Imports Evvivia.Win32
Imports C1.C1Preview
Imports System.Drawing
Imports C1.C1Excel

Friend Class PrintGrid
    Private PrintInfo As PrintInfo
    Private Grid As C1FlexDataGrid
    ''' <summary>
    ''' WithEvents lets Handles clauses follow whatever document is assigned here; replacing it
    ''' moves those handlers to the new one.
    ''' </summary>
    Private WithEvents _doc As C1PrintDocument
    Private ReportData As RenderTable
    Private OffsetX As Single
    Private OffsetY As Single
    Private StrFormat As StringFormat
    Private PageWidth As Double
    Private PageHeight As Double
    Private MarginLeft As Double
    Private MarginTop As Double
    Private RowTop As Double
    Private ColCount As Integer
    Private Graph As Graphics
    Private StartRow As Integer
    Private EndRow As Integer
    Private GridLine As LineDef
    Private Cols As List(Of String)
    Private ProcessForm As frmProcess
    Private Cancelled As Boolean

    ''' <summary>
    ''' Returns the same RenderTable instance, not a copy, so edits made by callers go into the
    ''' printed table.
    ''' </summary>
    Public ReadOnly Property WorkTable() As RenderTable
        Get
            Return ReportData
        End Get
    End Property

    ''' <summary>
    ''' Index of the next grid row to print. It carries over from one page to the next and is reset
    ''' by Print.
    ''' </summary>
    Friend Property CurRow() As Integer

    '打印的表名，作为每页的标题
    Private Title As String
    '已打印的页数
    Private PageCount As Integer

    ''' <summary>
    ''' 准备打印数据表：打印表格中显示的列和行，用数据表的打印设置
    ''' </summary>
    Friend Sub New(ByVal table As Table)
        Me.Grid = table.Grid
        Me.PrintInfo = table.PrintInfo
        Me.Title = table._displayName
        Me._doc = New C1PrintDocument
        ' Shared by every cell: text is vertically centred, kept on one line and cut with an
        ' ellipsis.
        Me.StrFormat = New StringFormat With {.LineAlignment = StringAlignment.Center, .Trimming = StringTrimming.EllipsisCharacter, .FormatFlags = StringFormatFlags.NoWrap}
        Me.Cols = New List(Of String)
        ' Only visible columns are printed, in the order the Columns collection enumerates them.
        ' ColCount fixes how many cells each printed row has.
        For Each c As DataGridViewColumn In Me.Grid.Columns
            If c.Visible Then Me.Cols.Add(c.Name)
        Next
        Me.ColCount = Me.Cols.Count
    End Sub

#Region "打印"
    ''' <summary>
    ''' 打印，返回打印的页数。PrintInfo.FileName 为空且安装了打印机时送往默认打印机；否则打印到文件：
    ''' 每页一个PNG文件，第1页为 FileName（为空时是项目文件夹中的“表名.png”），以后各页在文件名后加“-页号”。
    ''' 打印时 frmProcess 显示进度，关闭它即取消打印。
    ''' </summary>
    Friend Function Print() As Integer
        ' Counters are reset so the same instance can print again from the first row.
        Me.CurRow = 0
        Me.PageCount = 0
        Me.Cancelled = False
        Me.ProcessForm = New frmProcess
        Me.ProcessForm.Show(Me.Grid.FindForm())
        Try
            ' Goes to the printer only when no file name is set and a printer exists. Otherwise it
            ' renders PNG files.
            If Me.PrintInfo.FileName = "" AndAlso GlobalProperties.InstalledPrinters.Count > 0 Then
                Me._doc.DefaultPageSettings.Landscape = Me.PrintInfo.Landscape
                Me._doc.Print()
            Else
                Me.PrintToFile(If(Me.PrintInfo.FileName <> "", Me.PrintInfo.FileName, IO.Path.Combine(GlobalProperties.ProjectPath, Me.Title & ".png")))
            End If
        Finally
            ' The user may already have closed the progress form to cancel, and a disposed form
            ' cannot be closed again.
            If Not Me.ProcessForm.IsDisposed Then Me.ProcessForm.Close()
        End Try
        Return Me.PageCount
    End Function

    Private Sub _doc_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles _doc.PrintPage
        ' Printer path: each PrintPage event draws one page, and HasMorePages asks for another
        ' while rows remain.
        e.HasMorePages = Me.PrintPage(e.Graphics, e.MarginBounds)
        e.Cancel = Me.Cancelled
    End Sub

    ''' <summary>
    ''' 以每英寸100点把各页画到位图上（A4，边距半英寸），逐页保存为PNG文件
    ''' </summary>
    Private Sub PrintToFile(ByVal fileName As String)
        ' A4 at 100 dots per inch (8.27 × 11.69 in); landscape swaps width and height.
        Dim size As New Size(827, 1169)
        If Me.PrintInfo.Landscape Then size = New Size(size.Height, size.Width)
        Dim more As Boolean = True
        Do While more AndAlso Not Me.Cancelled
            Using page As New Bitmap(size.Width, size.Height)
                page.SetResolution(100, 100)
                Using g As Graphics = Graphics.FromImage(page)
                    g.Clear(Color.White)
                    ' A 50-dot margin is half an inch at 100 dpi, leaving a 727 × 1069 portrait
                    ' drawing area.
                    more = Me.PrintPage(g, New Rectangle(50, 50, size.Width - 100, size.Height - 100))
                End Using
                Dim target As String = fileName
                ' PrintPage has already counted this page, so page 1 keeps the name as given. Page
                ' 2 of "Report.png" becomes "Report-2.png" in the same folder.
                If Me.PageCount > 1 Then target = IO.Path.Combine(IO.Path.GetDirectoryName(fileName), IO.Path.GetFileNameWithoutExtension(fileName) & "-" & Me.PageCount & IO.Path.GetExtension(fileName))
                page.Save(target, System.Drawing.Imaging.ImageFormat.Png)
            End Using
        Loop
    End Sub

    ''' <summary>
    ''' 在 bounds 中画一页：标题、列标题行，然后从 CurRow 起画尽可能多的行，单元格带网格线，
    ''' 列宽按表格中的列宽等比缩放到页宽。返回是否还有下一页。
    ''' </summary>
    Private Function PrintPage(ByVal g As Graphics, ByVal bounds As Rectangle) As Boolean
        ' The page is counted before it is drawn, which is why PrintToFile sees 1 for the first
        ' page.
        Me.PageCount += 1
        Me.ProcessForm.Message = "正在打印第 " & Me.PageCount & " 页..."
        ' DoEvents lets the user close the progress form. A disposed form then sets Cancelled,
        ' which makes this the last page and stops the file loop.
        Application.DoEvents()
        If Me.ProcessForm.IsDisposed Then Me.Cancelled = True
        Me.Graph = g
        Me.MarginLeft = bounds.Left
        Me.MarginTop = bounds.Top
        Me.PageWidth = bounds.Width
        Me.PageHeight = bounds.Height
        Dim font As Font = Me.Grid.Font
        ' Six units of padding are added to the font height. The title, the header and every data
        ' row all use this height.
        Dim rowHeight As Single = font.GetHeight(g) + 6
        Dim total As Double = 0
        For Each name As String In Me.Cols
            total += Me.Grid.Columns(name).Width
        Next
        Dim widths As New List(Of Single)
        For Each name As String In Me.Cols
            ' Grid widths are scaled to the page width. For example, 100 and 300 on a 727-wide
            ' page give 181.75 and 545.25. Max(total, 1) prevents division by zero when the widths
            ' sum to 0.
            widths.Add(CSng(Me.Grid.Columns(name).Width / Math.Max(total, 1) * Me.PageWidth))
        Next
        Using bold As New Font(font, FontStyle.Bold)
            g.DrawString(Me.Title, bold, Brushes.Black, New RectangleF(CSng(Me.MarginLeft), CSng(Me.MarginTop), CSng(Me.PageWidth), rowHeight), Me.StrFormat)
            Me.RowTop = Me.MarginTop + rowHeight
            ' The header row prints column names, not header captions, in bold, directly under the
            ' title band.
            Me.PrintRow(Me.Cols.ToArray(), widths, rowHeight, bold)
        End Using
        ' The list of rows is rebuilt on each page. The placeholder new row is left out, so it is
        ' never printed.
        Dim rows As List(Of DataGridViewRow) = Me.Grid.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).ToList()
        Me.StartRow = Me.CurRow
        ' A row is drawn only if its bottom edge fits inside the bounds. With bounds from 50 to
        ' 1119 and a row height of 20, a row starting at 1100 no longer fits.
        Do While Me.CurRow < rows.Count AndAlso Me.RowTop + rowHeight <= Me.MarginTop + Me.PageHeight
            Dim values As New List(Of String)
            For Each name As String In Me.Cols
                ' A null formatted value prints as an empty cell.
                values.Add(CStr(If(rows(Me.CurRow).Cells(name).FormattedValue, "")))
            Next
            Me.PrintRow(values.ToArray(), widths, rowHeight, font)
            Me.CurRow += 1
        Loop
        Me.EndRow = Me.CurRow - 1
        ' More pages are needed only while unprinted rows remain and printing has not been
        ' cancelled.
        Return Me.CurRow < rows.Count AndAlso Not Me.Cancelled
    End Function

    ''' <summary>
    ''' 在 RowTop 处画一行单元格及其网格线，然后 RowTop 下移一行
    ''' </summary>
    Private Sub PrintRow(ByVal texts As String(), ByVal widths As List(Of Single), ByVal rowHeight As Single, ByVal font As Font)
        Me.OffsetX = CSng(Me.MarginLeft)
        Me.OffsetY = CSng(Me.RowTop)
        ' texts and widths are both built from Cols, so each holds ColCount entries.
        For i As Integer = 0 To Me.ColCount - 1
            Dim cell As New RectangleF(Me.OffsetX, Me.OffsetY, widths(i), rowHeight)
            Me.Graph.DrawRectangle(Pens.Black, cell.X, cell.Y, cell.Width, cell.Height)
            ' The text is inset 3 units on each side so it does not touch the grid lines.
            Me.Graph.DrawString(texts(i), font, Brushes.Black, RectangleF.Inflate(cell, -3, 0), Me.StrFormat)
            Me.OffsetX += widths(i)
        Next
        Me.RowTop += rowHeight
    End Sub
#End Region
End Class
