Option Compare Text

''' <summary>
''' 与窗口关联的打印页设置
''' </summary>
Public Class PrintPageProperty
    Inherits System.Drawing.Printing.PageSettings

    ''' <summary>
    ''' 方向、边距、纸张和纸张来源保存在这里, 没有安装打印机时也可以设置
    ''' </summary>
    Public Shadows Property Landscape() As Boolean
    ''' <summary>
    ''' Sizes and margins are in hundredths of an inch, so 100 is one inch on each side and 827 x
    ''' 1169 is A4.
    ''' </summary>
    Public Shadows Property Margins() As New System.Drawing.Printing.Margins(100, 100, 100, 100)
    Public Shadows Property PaperSize() As New System.Drawing.Printing.PaperSize("A4", 827, 1169)
    Public Shadows Property PaperSource() As System.Drawing.Printing.PaperSource

    ''' <summary>
    ''' 设置的文字形式, 存入窗口表单的 PageSetting: 横向;左,上,右,下;纸张名;宽;高;纸张来源;打印机
    ''' </summary>
    Friend Property Setting() As String
        Get
            Dim m As System.Drawing.Printing.Margins = Me.Margins
            ' With the defaults, the string starts "False;100,100,100,100;A4;827;1169;" followed
            ' by an empty source field and the printer name.
            Return String.Join(";", New String() {CStr(Me.Landscape), m.Left & "," & m.Top & "," & m.Right & "," & m.Bottom, Me.PaperSize.PaperName, CStr(Me.PaperSize.Width), CStr(Me.PaperSize.Height), If(Me.PaperSource Is Nothing, "", Me.PaperSource.SourceName), Me.PrinterSettings.PrinterName})
        End Get
        Set(ByVal value As String)
            If String.IsNullOrEmpty(value) Then Return
            Dim p As String() = value.Split(";"c)
            ' Margins are stored as left,top,right,bottom, but the Margins constructor takes left,
            ' right, top, bottom, hence the index order 0, 2, 1, 3.
            Dim m As String() = p(1).Split(","c)
            Me.Landscape = CBool(p(0))
            Me.Margins = New System.Drawing.Printing.Margins(CInt(m(0)), CInt(m(2)), CInt(m(1)), CInt(m(3)))
            Me.PaperSize = New System.Drawing.Printing.PaperSize(p(2), CInt(p(3)), CInt(p(4)))
            ' The printer is chosen before its paper sources are read. With an invalid printer,
            ' the source stays as it was.
            If p(6) <> "" Then Me.PrinterSettings.PrinterName = p(6)
            If Not Me.PrinterSettings.IsValid Then Return
            For Each source As System.Drawing.Printing.PaperSource In Me.PrinterSettings.PaperSources
                ' The source whose name matches is taken, ignoring case under Option Compare Text.
                ' If none matches, the previous source is kept.
                If source.SourceName = p(5) Then Me.PaperSource = source
            Next
        End Set
    End Property
End Class
