Option Compare Text

''' <summary>
''' Extends C1PrintDocument and keeps RTF text, a value map, a RichTextBox, a table and a row.
''' </summary>
Public Class RtfPrinter
    Inherits C1.C1Preview.C1PrintDocument

#Region "成员变量"

    Private _rtf As String
    ''' <summary>
    ''' Extra merge values keyed by name; Merge replaces each {key} marker with its value after the
    ''' column markers are done.
    ''' </summary>
    Private _values As Dictionary(Of String, String)
    Private _richTextBox As System.Windows.Forms.RichTextBox
    Private _table As System.Data.DataTable
    Private _dataRow As DataRow

#End Region

    '本次打印的行和下一页要打印的行号
    Private _rows As System.Data.DataRow()
    ''' <summary>
    ''' Index into _rows of the row the next DrawPage call merges; OnBeginPrint resets it to 0.
    ''' </summary>
    Private _next As Integer

#Region "构造函数"

    ''' <summary>
    ''' 用 rtf 为 table 的每一行合并打印一页
    ''' </summary>
    Public Sub New(ByVal rtf As String, ByVal table As System.Data.DataTable)
        _rtf = rtf
        _table = table
        _values = New Dictionary(Of String, String)
        ' No border and no scroll bars, so only the text appears when the box is drawn to a
        ' bitmap.
        _richTextBox = New System.Windows.Forms.RichTextBox With {.BorderStyle = BorderStyle.None, .ScrollBars = RichTextBoxScrollBars.None}
        '有了窗口句柄，文本框才按各段的字体排版（Mono 在没有句柄时按同一字体排版）
        _richTextBox.CreateControl()
    End Sub

    ''' <summary>
    ''' 用 rtf 为 row 这一行合并打印一页
    ''' </summary>
    Public Sub New(ByVal rtf As String, ByVal row As DataRow)
        ' Chains to the table constructor, so _table is the row's own table and its columns drive
        ' the [column] replacements.
        Me.New(rtf, row.Table)
        _dataRow = row
    End Sub

#End Region

#Region "合并与打印"

    ''' <summary>
    ''' 合并时另外填入的值：文中的 {名称} 换成 Values("名称")
    ''' </summary>
    Public ReadOnly Property Values() As Dictionary(Of String, String)
        Get
            Return _values
        End Get
    End Property

    ''' <summary>
    ''' 合并一行，返回合并后的 RTF：文中的 [列名] 换成该行此列的值，{名称} 换成 Values 中的值，格式保持不变
    ''' </summary>
    Public Function Merge(ByVal row As DataRow) As String
        ' Reloads the template on every call so replacements made for an earlier row never carry
        ' over into this one.
        _richTextBox.Rtf = _rtf
        For Each column As System.Data.DataColumn In _table.Columns
            ' Convert.ToString turns DBNull into an empty string, so a null cell just removes its
            ' marker.
            Me.Replace("[" & column.ColumnName & "]", Convert.ToString(row(column)))
        Next
        For Each pair As KeyValuePair(Of String, String) In _values
            Me.Replace("{" & pair.Key & "}", pair.Value)
        Next
        Return _richTextBox.Rtf
    End Function

    Private Sub Replace(ByVal mark As String, ByVal value As String)
        ' RichTextBoxFinds.None matches without regard to case and also inside longer words.
        Dim start As Integer = _richTextBox.Find(mark, 0, RichTextBoxFinds.None)
        Do While start >= 0
            _richTextBox.Select(start, mark.Length)
            ' Replacing through SelectedText keeps the marker's character formatting for the
            ' inserted value.
            _richTextBox.SelectedText = value
            ' The search resumes after the inserted text, so a value that itself contains the mark
            ' is not replaced again; e.g. mark at 10 with value "Li" resumes at 12, and the loop
            ' ends once that point reaches the end of the text.
            start = If(start + value.Length >= _richTextBox.TextLength, -1, _richTextBox.Find(mark, start + value.Length, RichTextBoxFinds.None))
        Loop
    End Sub

    ''' <summary>
    ''' 打印：安装了打印机时送往默认打印机；没有打印机时打印到 fileName（每行一页，
    ''' 以每英寸100点画在A4页面上存为PNG，第2页起文件名后加“-页号”）。返回打印的页数
    ''' </summary>
    Public Function PrintMerged(ByVal fileName As String) As Integer
        ' Called directly so _rows is filled and _next reset before either branch reads
        ' _rows.Length or draws pages.
        Me.OnBeginPrint(New System.Drawing.Printing.PrintEventArgs)
        If GlobalProperties.InstalledPrinters.Count > 0 Then
            Me.Print()
            ' Each row prints on its own page, so the row count is the page count.
            Return _rows.Length
        End If
        For i As Integer = 0 To _rows.Length - 1
            ' 827×1169 pixels at 100 dpi is 8.27×11.69 inches, the A4 size; the 50-pixel margins
            ' leave a 727×1069 drawing area.
            Using page As New Bitmap(827, 1169)
                page.SetResolution(100, 100)
                Using g As Graphics = Graphics.FromImage(page)
                    g.Clear(Color.White)
                    Me.DrawPage(g, New Rectangle(50, 50, 727, 1069))
                End Using
                Dim target As String = fileName
                ' Example: fileName "C:\out\r.png" with i = 2 gives "C:\out\r-3.png"; the first
                ' page keeps the name as given.
                If i > 0 Then target = IO.Path.Combine(IO.Path.GetDirectoryName(fileName), IO.Path.GetFileNameWithoutExtension(fileName) & "-" & (i + 1) & IO.Path.GetExtension(fileName))
                page.Save(target, System.Drawing.Imaging.ImageFormat.Png)
            End Using
        Next
        Return _rows.Length
    End Function

    Protected Overrides Sub OnBeginPrint(ByVal e As System.Drawing.Printing.PrintEventArgs)
        MyBase.OnBeginPrint(e)
        ' With a single row set, printing yields one page; otherwise Select() with no filter
        ' supplies the table's rows.
        _rows = If(_dataRow IsNot Nothing, New DataRow() {_dataRow}, _table.Select())
        _next = 0
    End Sub

    Protected Overrides Sub OnPrintPage(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        MyBase.OnPrintPage(e)
        Me.DrawPage(e.Graphics, e.MarginBounds)
        ' DrawPage has already advanced _next, so more pages remain exactly while unprinted rows
        ' are left.
        e.HasMorePages = _next < _rows.Length
    End Sub

    ''' <summary>
    ''' 合并下一行并把它画在 bounds 中
    ''' </summary>
    Private Sub DrawPage(ByVal g As Graphics, ByVal bounds As Rectangle)
        ' Merge leaves the merged RTF loaded in _richTextBox, which is what gets drawn below;
        ' _next moves on to the next row.
        Me.Merge(_rows(_next))
        _next += 1
        ' Sizing the box to the bounds makes the text wrap to the page width before it is
        ' rendered.
        _richTextBox.Size = bounds.Size
        Using image As New Bitmap(bounds.Width, bounds.Height)
            ' The box renders into an intermediate bitmap, which is then copied onto g at the
            ' bounds' top-left corner.
            _richTextBox.DrawToBitmap(image, New Rectangle(Point.Empty, bounds.Size))
            g.DrawImage(image, bounds.Location)
        End Using
    End Sub

#End Region

End Class
