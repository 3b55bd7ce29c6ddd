' Stand-in for the outside barcode control library Neodynamic.WinControls.BarcodeProfessional. It
' holds only what the program uses: the control as an inheritable base (of CustomBarCode), which
' draws the bars of its Code in its Symbology through the served ZXing.Net package, and the enums
' the barcode property sheet (src/BarCodeProperty.vb) uses as property types. The sheet names no
' enum member and writes its defaults as numbers, so each other enum has one member for 0 (an
' unset value) and one for each other default the sheet writes, each named after its number.
' Symbology lists the kinds ZXing.Net writes; 0 is Code128.

Imports ZXing

Namespace Neodynamic.WinControls.BarcodeProfessional

    ''' <summary>
    ''' 条码控件：在客户区按 Symbology 绘制 Code 的条码（ZXing.Net），Text 在上方，
    ''' DisplayCode 为 True 时下方显示 HumanReadableText（为空时显示 Code）。
    ''' 内容不能按该类型编码时只显示文本。
    ''' </summary>
    Public Class BarcodeProfessional
        Inherits Control

        Private _symbology As Symbology
        Private _code As String = ""
        Private _displayCode As Boolean = True
        Private _humanReadableText As String = ""

        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
            BackColor = Color.White
        End Sub

        Protected Overrides ReadOnly Property DefaultSize() As Size
            Get
                Return New Size(200, 100)
            End Get
        End Property

        Public Property Symbology() As Symbology
            Get
                Return _symbology
            End Get
            Set(ByVal value As Symbology)
                _symbology = value
                Invalidate()
            End Set
        End Property

        Public Property Code() As String
            Get
                Return _code
            End Get
            Set(ByVal value As String)
                _code = If(value, "")
                Invalidate()
            End Set
        End Property

        Public Property DisplayCode() As Boolean
            Get
                Return _displayCode
            End Get
            Set(ByVal value As Boolean)
                _displayCode = value
                Invalidate()
            End Set
        End Property

        Public Property HumanReadableText() As String
            Get
                Return _humanReadableText
            End Get
            Set(ByVal value As String)
                _humanReadableText = If(value, "")
                Invalidate()
            End Set
        End Property

        Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
            MyBase.OnTextChanged(e)
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim area As Rectangle = ClientRectangle
            Dim lineHeight As Integer = Font.Height
            Dim centre As New StringFormat With {.Alignment = StringAlignment.Center}
            Using brush As New SolidBrush(ForeColor)
                If Text <> "" Then
                    e.Graphics.DrawString(Text, Font, brush, New RectangleF(area.X, area.Y, area.Width, lineHeight), centre)
                    area = New Rectangle(area.X, area.Y + lineHeight, area.Width, area.Height - lineHeight)
                End If
                If _displayCode Then
                    Dim shown As String = If(_humanReadableText <> "", _humanReadableText, _code)
                    e.Graphics.DrawString(shown, Font, brush, New RectangleF(area.X, area.Bottom - lineHeight, area.Width, lineHeight), centre)
                    area.Height -= lineHeight
                End If
            End Using
            If _code = "" OrElse area.Width < 1 OrElse area.Height < 1 Then Return
            Dim writer As New BarcodeWriter With {.Format = ToFormat(_symbology)}
            writer.Options = New Common.EncodingOptions With {.Width = area.Width, .Height = area.Height, .PureBarcode = True}
            writer.Renderer = New Rendering.BitmapRenderer With {.Foreground = ForeColor, .Background = BackColor}
            Try
                Using bars As Bitmap = writer.Write(_code)
                    e.Graphics.DrawImageUnscaled(bars, area.X + (area.Width - bars.Width) \ 2, area.Y + (area.Height - bars.Height) \ 2)
                End Using
            Catch ex As ArgumentException
                ' 内容不符合该条码类型（如 EAN 中的字母）：只显示文本
            End Try
        End Sub

        Private Shared Function ToFormat(ByVal s As Symbology) As BarcodeFormat
            Select Case s
                Case Symbology.AztecCode : Return BarcodeFormat.AZTEC
                Case Symbology.Codabar : Return BarcodeFormat.CODABAR
                Case Symbology.Code39 : Return BarcodeFormat.CODE_39
                Case Symbology.Code93 : Return BarcodeFormat.CODE_93
                Case Symbology.DataMatrix : Return BarcodeFormat.DATA_MATRIX
                Case Symbology.Ean8 : Return BarcodeFormat.EAN_8
                Case Symbology.Ean13 : Return BarcodeFormat.EAN_13
                Case Symbology.Interleaved2of5 : Return BarcodeFormat.ITF
                Case Symbology.Msi : Return BarcodeFormat.MSI
                Case Symbology.Pdf417 : Return BarcodeFormat.PDF_417
                Case Symbology.Plessey : Return BarcodeFormat.PLESSEY
                Case Symbology.QRCode : Return BarcodeFormat.QR_CODE
                Case Symbology.UpcA : Return BarcodeFormat.UPC_A
                Case Symbology.UpcE : Return BarcodeFormat.UPC_E
                Case Else : Return BarcodeFormat.CODE_128
            End Select
        End Function
    End Class

    ''' <summary>
    ''' The library's Symbology names many more kinds than these fifteen; in this stub any number
    ''' that names none of them reaches Case Else in ToFormat and is drawn as Code 128.
    ''' </summary>
    Public Enum Symbology
        Code128 = 0
        Code39
        Code93
        Codabar
        Interleaved2of5
        Msi
        Plessey
        Ean8
        Ean13
        UpcA
        UpcE
        QRCode
        DataMatrix
        Pdf417
        AztecCode
    End Enum

    Public Enum Rotate
        Value0 = 0
    End Enum

    Public Enum BearerBarStyle
        Value0 = 0
    End Enum

    Public Enum Alignment
        Value0 = 0
        Value4 = 4
    End Enum

    Public Enum AztecCodeFormat
        Value0 = 0
    End Enum

    Public Enum CodabarStartStopChar
        Value0 = 0
    End Enum

    Public Enum Code128
        Value0 = 0
    End Enum

    Public Enum Code16k
        Value0 = 0
    End Enum

    Public Enum DataMatrixEncoding
        Value0 = 0
    End Enum

    Public Enum DataMatrixFormat
        Value0 = 0
    End Enum

    Public Enum Supplement
        Value0 = 0
    End Enum

    Public Enum UpcE
        Value0 = 0
    End Enum

    Public Enum Isbt128DataStructure
        Value0 = 0
    End Enum

    Public Enum MaxiCodeModes
        Value0 = 0
        Value4 = 4
    End Enum

    Public Enum MsiChecksum
        Value0 = 0
    End Enum

    Public Enum Pdf417CompactionType
        Value0 = 0
    End Enum

    Public Enum MicroPdf417Version
        Value0 = 0
    End Enum

    Public Enum Pdf417ErrorCorrection
        Value0 = 0
        Value2 = 2
    End Enum

    Public Enum MicroQRCodeVersion
        Value0 = 0
    End Enum

    Public Enum QRCodeEncoding
        Value0 = 0
    End Enum

    Public Enum QRCodeVersion
        Value0 = 0
    End Enum

    Public Enum QRCodeErrorCorrectionLevel
        Value0 = 0
        Value1 = 1
    End Enum

    Public Enum TelepenEncoding
        Value0 = 0
    End Enum

    Public Enum FIM
        Value0 = 0
    End Enum

End Namespace
