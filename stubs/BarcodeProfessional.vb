' Stand-in for the outside barcode control library Neodynamic.WinControls.BarcodeProfessional. It
' holds only what the program uses: the control as an inheritable base (of CustomBarCode), a plain
' control that draws no bars, and the enums the barcode property sheet
' (src/BarCodeProperty.vb) uses as property types. The sheet names no enum member and writes its
' defaults as numbers, so each enum has one member for 0 (an unset value) and one for each other
' default the sheet writes, each named after its number.

Namespace Neodynamic.WinControls.BarcodeProfessional

    ''' <summary>
    ''' 条码控件：以普通文本居中绘制 Code，不绘制条码。
    ''' </summary>
    Public Class BarcodeProfessional
        Inherits Control
    End Class

    Public Enum Symbology
        Value0 = 0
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
