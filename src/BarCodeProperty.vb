' Exposes a barcode control's settings to a property grid, grouping them into categories and
' ordering them inside each one. The few members with explicit getters and setters read and write
' straight through to the inherited Control cast to CustomBarCode, so that control holds their
' state. Every other property is an auto-property whose value lives only in this object. CodeType
' is the visible, string-typed face of the hidden Symbology and converts between the enum and its
' name. The attributes add no logic of their own: they tell the grid how to label, group, reset
' and multi-edit each value, and which editor or converter to use.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports Neodynamic.WinControls.BarcodeProfessional

''' <summary>
''' Every pass-through accessor below casts MyBase.Control with CType on each call, so the base must
''' already hold a CustomBarCode before any of them is touched. Any other type raises
''' InvalidCastException, and Nothing fails with NullReferenceException at the member access.
''' </summary>
Friend Class BarCodeProperty
    Inherits ControlPropertyBase

    Private WithEvents Bar As CustomBarCode

#Region "数据绑定"
    ''' <summary>
    ''' This is kept only in this object and is never forwarded to the control here. The grid opens
    ''' BindingFieldPropertyEditor as its UITypeEditor. It shares its display name with Code, so the
    ''' two are told apart only by their category.
    ''' </summary>
    <Category("数据绑定")> _
    <DisplayName("条码内容")> _
    <DefaultValue("")> _
    <MergableProperty(True)> _
    <System.ComponentModel.Editor(GetType(BindingFieldPropertyEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    <PropertyOrder(1)> _
    Public Property BindingField As String

    ''' <summary>
    ''' This is the binding counterpart of HumanReadableText, with the same display name in a
    ''' different category. Like the other binding fields, it is stored locally.
    ''' </summary>
    <Category("数据绑定")> _
    <DisplayName("替换文本")> _
    <DefaultValue("")> _
    <MergableProperty(True)> _
    <System.ComponentModel.Editor(GetType(BindingFieldPropertyEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    <PropertyOrder(2)> _
    Public Property BindingHumanReadableText As String

    ''' <summary>
    ''' This is the binding counterpart of Text, again matched only by display name and separated by
    ''' category.
    ''' </summary>
    <Category("数据绑定")> _
    <DisplayName("说明文本")> _
    <DefaultValue("")> _
    <MergableProperty(True)> _
    <System.ComponentModel.Editor(GetType(BindingFieldPropertyEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    <PropertyOrder(3)> _
    Public Property BindingText As String

#End Region

    ''' <summary>
    ''' Browsable(False) hides the raw enum from the grid, so users change it only through CodeType.
    ''' Both accessors go to the control, so CodeType and Symbology can never disagree.
    ''' </summary>
    <Browsable(False)> _
    Public Property Symbology As Neodynamic.WinControls.BarcodeProfessional.Symbology
        Get
            ' The value is read live from the control on each get; nothing is cached here.
            Return CType(MyBase.Control, CustomBarCode).Symbology
        End Get
        Set(ByVal value As Neodynamic.WinControls.BarcodeProfessional.Symbology)
            CType(MyBase.Control, CustomBarCode).Symbology = value
        End Set
    End Property

#Region "条码设置"

    ''' <summary>
    ''' The string form lets a type converter offer the choices as text while the control itself
    ''' keeps the enum. Because it wraps Symbology, it is subject to the same requirement that the
    ''' base holds a CustomBarCode.
    ''' </summary>
    <Category("条码设置")> _
    <DisplayName("条码类型")> _
    <TypeConverter(GetType(BarCodeTypeSelector))> _
    <MergableProperty(True)> _
    <OnlyForDesigner(True)> _
    <PropertyOrder(1)> _
    Public Property CodeType As String
        Get
            ' Enum.ToString returns the member name for a defined value. For an undefined value,
            ' such as a raw 17, it returns "17", which the setter parses back to 17, so a get
            ' followed by a set round-trips.
            Return Symbology.ToString()
        End Get
        Set(ByVal value As String)
            ' ignoreCase True lets a name typed in any letter case match its member. Enum.Parse
            ' also accepts numeric text and comma-joined names. An unknown, empty or blank string
            ' throws ArgumentException, and Nothing throws ArgumentNullException, in both cases
            ' before the control is assigned. The returned Object is narrowed implicitly into the
            ' enum.
            Symbology = [Enum].Parse(GetType(Neodynamic.WinControls.BarcodeProfessional.Symbology), value, True)
        End Set
    End Property

    ''' <summary>
    ''' This is Overridable, so a derived class may redirect where the code text goes. The base
    ''' version writes straight to the control.
    ''' </summary>
    <Category("条码设置")> _
    <DisplayName("条码内容")> _
    <MergableProperty(True)> _
    <PropertyOrder(2)> _
    Public Overridable Property Code As String
        Get
            ' Each read goes through a fresh cast of the base's Control.
            Return CType(MyBase.Control, CustomBarCode).Code
        End Get
        Set(ByVal value As String)
            CType(MyBase.Control, CustomBarCode).Code = value
        End Set
    End Property


    ''' <summary>
    ''' DefaultValue tells the grid which value to show unbolded and what Reset restores. It does
    ''' not initialize the auto-property, which starts at 0.0 like any Double.
    ''' </summary>
    <Category("条码设置")> _
    <DisplayName("窄条宽度")> _
    <MergableProperty(True)> _
    <DefaultValue(0.2642)> _
    <PropertyOrder(3)> _
    Public Property BarWidth As Double

    <Category("条码设置")> _
    <DisplayName("宽窄比例")> _
    <DefaultValue(2.0)> _
    <MergableProperty(True)> _
    <PropertyOrder(4)> _
    Public Property BarRatio As Double

    <Category("条码设置")> _
    <DisplayName("条码高度")> _
    <MergableProperty(True)> _
    <DefaultValue(5.08)> _
    <PropertyOrder(5)> _
    Public Property BarHeight As Double


    ''' <summary>
    ''' The fractional order 5.1 places this after BarHeight (order 5) and before Rotate (order 6)
    ''' without renumbering the rest of the category.
    ''' </summary>
    <Category("条码设置")> _
    <DisplayName("静区宽度")> _
    <MergableProperty(True)> _
    <DefaultValue(0.0)> _
    <PropertyOrder(5.1)> _
    Public Property QuietZoneWidth As Double


    ''' <summary>
    ''' The default is given as an Integer, while the property's type is the library's Rotate enum.
    ''' </summary>
    <Category("条码设置")> _
    <DisplayName("旋转角度")> _
    <MergableProperty(True)> _
    <DefaultValue(0)> _
    <PropertyOrder(6)> _
    Public Property Rotate As Neodynamic.WinControls.BarcodeProfessional.Rotate

    <Category("条码设置")> _
    <DisplayName("增加校验")> _
    <MergableProperty(True)> _
    <DefaultValue(True)> _
    <PropertyOrder(7)> _
    Public Property AddCheckSum As Boolean

    ''' <summary>
    ''' This style is paired with BearerBarWidth below. Both are stored locally.
    ''' </summary>
    <Category("条码设置")> _
    <DisplayName("保护框")> _
    <MergableProperty(True)> _
    <DefaultValue(0)> _
    <PropertyOrder(8)> _
    Public Property BearBarStyle As Neodynamic.WinControls.BarcodeProfessional.BearerBarStyle

    <Category("条码设置")> _
     <DisplayName("保护框宽度")> _
     <MergableProperty(True)> _
     <DefaultValue(1.27)> _
     <PropertyOrder(9)> _
    Public Property BearerBarWidth As Double


#End Region

#Region "条码设置 - 文本"
    ''' <summary>
    ''' Unlike most flags in this category, this one forwards to the control. The grid's default of
    ''' True is compared against the control's live value.
    ''' </summary>
    <Category("条码设置 - 文本")> _
    <DisplayName("显示文本")> _
    <MergableProperty(True)> _
    <DefaultValue(True)> _
     <PropertyOrder(1)> _
    Public Property DisplayCode As Boolean
        Get
            Return CType(MyBase.Control, CustomBarCode).DisplayCode
        End Get
        Set(ByVal value As Boolean)
            CType(MyBase.Control, CustomBarCode).DisplayCode = value
        End Set
    End Property

    ''' <summary>
    ''' This and DisplayStartStopChar are local flags and never reach the control in this class.
    ''' </summary>
    <Category("条码设置 - 文本")> _
    <DisplayName("显示校验符")> _
    <MergableProperty(True)> _
    <DefaultValue(True)> _
      <PropertyOrder(2)> _
    Public Property DisplayChecksum As Boolean

    <Category("条码设置 - 文本")> _
    <DisplayName("显示起止符")> _
    <MergableProperty(True)> _
    <DefaultValue(True)> _
      <PropertyOrder(3)> _
    Public Property DisplayStartStopChar As Boolean

    ''' <summary>
    ''' This is Overridable like Code and Text. The base version passes the value straight to the
    ''' control's HumanReadableText.
    ''' </summary>
    <Category("条码设置 - 文本")> _
    <DisplayName("替换文本")> _
    <MergableProperty(True)> _
    <DefaultValue("")> _
     <PropertyOrder(4)> _
    Public Overridable Property HumanReadableText As String
        Get
            Return CType(MyBase.Control, CustomBarCode).HumanReadableText
        End Get
        Set(ByVal value As String)
            CType(MyBase.Control, CustomBarCode).HumanReadableText = value
        End Set
    End Property

    ''' <summary>
    ''' Judging by the display names, this and Font/ForeColor form the settings for the code text,
    ''' while TextAlignment, TextFont and TextForeColor form the separate set for the caption text.
    ''' </summary>
    <Category("条码设置 - 文本")> _
    <DisplayName("文本位置")> _
     <MergableProperty(True)> _
     <DefaultValue(4)> _
      <PropertyOrder(5)> _
    Public Property CodeAlignment() As Neodynamic.WinControls.BarcodeProfessional.Alignment

    ''' <summary>
    ''' Each get and set re-casts the base's Control. Overriding this changes where the caption text
    ''' is kept.
    ''' </summary>
    <Category("条码设置 - 文本")> _
       <DisplayName("说明文本")> _
       <MergableProperty(True)> _
       <DefaultValue("")> _
     <PropertyOrder(6)> _
    Public Overridable Property Text As String
        Get
            Return CType(MyBase.Control, CustomBarCode).Text
        End Get
        Set(ByVal value As String)
            CType(MyBase.Control, CustomBarCode).Text = value
        End Set
    End Property

    ''' <summary>
    ''' The enum default is given as the Integer 0.
    ''' </summary>
    <Category("条码设置 - 文本")> _
       <DisplayName("说明位置")> _
       <MergableProperty(True)> _
       <DefaultValue(0)> _
     <PropertyOrder(7)> _
    Public Property TextAlignment() As Neodynamic.WinControls.BarcodeProfessional.Alignment

    ''' <summary>
    ''' The two margins are plain Doubles that start at 0.0, matching their declared default.
    ''' </summary>
    <Category("条码设置 - 文本")> _
      <DisplayName("上文本间距")> _
      <MergableProperty(True)> _
      <DefaultValue(0.0)> _
      <PropertyOrder(8)> _
    Public Property TopMargin() As Double

    <Category("条码设置 - 文本")> _
          <DisplayName("下文本间距")> _
          <MergableProperty(True)> _
          <DefaultValue(0.0)> _
      <PropertyOrder(9)> _
    Public Property BottomMargin() As Double

    ''' <summary>
    ''' As an overriding auto-property, this replaces the base implementation. Reads and writes stay
    ''' in this object's backing field and do not reach the base's Font. The default is built from
    ''' the string by the Font type converter as a font family name and a point size of 9.
    ''' </summary>
    <Category("条码设置 - 文本")> _
           <DisplayName("文本字体")> _
            <MergableProperty(True)> _
            <DefaultValue(GetType(System.Drawing.Font), "宋体,9")> _
      <PropertyOrder(10)> _
    Public Overrides Property Font As Font


    ''' <summary>
    ''' This overrides the base member with local storage. The default string is turned into a Color
    ''' by the Color type converter.
    ''' </summary>
    <Category("条码设置 - 文本")> _
         <DisplayName("文本颜色")> _
         <MergableProperty(True)> _
         <DefaultValue(GetType(System.Drawing.Color), "-16777216")> _
         <PropertyOrder(11)> _
    Public Overrides Property ForeColor As Color

    ''' <summary>
    ''' The caption font uses the same converter-built default as Font but is stored separately, so
    ''' changing one does not change the other.
    ''' </summary>
    <Category("条码设置 - 文本")> _
     <DisplayName("说明字体")> _
     <MergableProperty(True)> _
     <DefaultValue(GetType(System.Drawing.Font), "宋体,9")> _
     <PropertyOrder(12)> _
    Public Property TextFont() As Font

    <Category("条码设置 - 文本")> _
     <DisplayName("说明颜色")> _
     <MergableProperty(True)> _
     <DefaultValue(GetType(System.Drawing.Color), "-16777216")> _
     <PropertyOrder(13)> _
    Public Property TextForeColor() As Color

#End Region

#Region "条码设置 - AztecCode"
    ''' <summary>
    ''' Each Aztec setting sits in its own category. The grid shows them grouped together whatever
    ''' the selected symbology, and nothing here hides them when another symbology is chosen.
    ''' </summary>
    <Category("条码设置 - AztecCode")> _
        <DisplayName("编码格式")> _
        <MergableProperty(True)> _
        <DefaultValue(0)> _
        <PropertyOrder(1)> _
    Public Property AztecCodeFormat() As Neodynamic.WinControls.BarcodeProfessional.AztecCodeFormat

    <Category("条码设置 - AztecCode")> _
        <DisplayName("模组尺寸")> _
        <MergableProperty(True)> _
        <DefaultValue(1.0592)> _
        <PropertyOrder(2)> _
    Public Property AztecCodeModuleSize() As Double

    ''' <summary>
    ''' This is an Integer with a default of 23. No range check is applied here.
    ''' </summary>
    <Category("条码设置 - AztecCode")> _
        <DisplayName("容错比例")> _
        <MergableProperty(True)> _
        <DefaultValue(23)> _
        <PropertyOrder(3)> _
    Public Property AztecCodeErrorCorrection() As Integer

    ''' <summary>
    ''' With no DisplayName, the grid labels this with its property name. The default is -1.
    ''' </summary>
    <Category("条码设置 - AztecCode")> _
        <MergableProperty(True)> _
        <DefaultValue(-1)> _
        <PropertyOrder(4)> _
    Public Property AztecCodeRune() As Integer

#End Region

#Region "条码设置 - Codabar"

    ''' <summary>
    ''' The start and stop characters share one enum type and both default to 0.
    ''' </summary>
    <Category("条码设置 - Codabar")> _
        <DisplayName("起始字符")> _
        <MergableProperty(True)> _
        <DefaultValue(0)> _
        <PropertyOrder(1)> _
    Public Property CodabarStartChar() As Neodynamic.WinControls.BarcodeProfessional.CodabarStartStopChar

    <Category("条码设置 - Codabar")> _
    <DisplayName("结束字符")> _
    <MergableProperty(True)> _
    <DefaultValue(0)> _
    <PropertyOrder(2)> _
    Public Property CodabarStopChar() As Neodynamic.WinControls.BarcodeProfessional.CodabarStartStopChar


#End Region

#Region "条码设置 - Code128"

    ''' <summary>
    ''' This is the only member of its category, so the order value only matters if more are added.
    ''' </summary>
    <Category("条码设置 - Code128")> _
        <DisplayName("字符集")> _
        <MergableProperty(True)> _
        <DefaultValue(0)> _
        <PropertyOrder(1)> _
    Public Property Code128CharSet() As Neodynamic.WinControls.BarcodeProfessional.Code128

#End Region

#Region "条码设置 - Code16K"

    ''' <summary>
    ''' The order starts at 2 although this is the only entry in the category.
    ''' </summary>
    <Category("条码设置 - Code16K")> _
        <DisplayName("编码模式")> _
        <MergableProperty(True)> _
        <DefaultValue(0)> _
        <PropertyOrder(2)> _
    Public Property Code16kMode() As Neodynamic.WinControls.BarcodeProfessional.Code16k

#End Region

#Region "条码设置 - DataMatrix"

    ''' <summary>
    ''' Encoding, format, module size and the tilde flag for DataMatrix are all stored locally. None
    ''' of them is forwarded to the control here.
    ''' </summary>
    <Category("条码设置 - DataMatrix")> _
       <DisplayName("编码方式")> _
       <MergableProperty(True)> _
       <DefaultValue(0)> _
    <PropertyOrder(1)> _
    Public Property DataMatrixEncoding() As Neodynamic.WinControls.BarcodeProfessional.DataMatrixEncoding

    <Category("条码设置 - DataMatrix")> _
      <DisplayName("编码格式")> _
      <MergableProperty(True)> _
      <DefaultValue(0)> _
      <PropertyOrder(2)> _
    Public Property DataMatrixFormat() As Neodynamic.WinControls.BarcodeProfessional.DataMatrixFormat

    ''' <summary>
    ''' The module size default matches the Aztec and QR Code module sizes, but each is stored
    ''' separately.
    ''' </summary>
    <Category("条码设置 - DataMatrix")> _
     <DisplayName("模组尺寸")> _
     <MergableProperty(True)> _
     <DefaultValue(1.0592)> _
     <PropertyOrder(3)> _
    Public Property DataMatrixModuleSize() As Double

    <Category("条码设置 - DataMatrix")> _
     <DisplayName("处理波形符")> _
     <MergableProperty(True)> _
     <DefaultValue(False)> _
     <PropertyOrder(4)> _
    Public Property DataMatrixProcessTilde() As Boolean

#End Region

#Region "条码设置 - Ean And Upc"

    ''' <summary>
    ''' The supplement kind is chosen here, and its digits go in EanUpcSupplementCode.
    ''' </summary>
    <Category("条码设置 - Ean And Upc")> _
         <DisplayName("附加码数")> _
         <MergableProperty(True)> _
         <DefaultValue(0)> _
         <PropertyOrder(1)> _
    Public Property EanUpcSupplement() As Neodynamic.WinControls.BarcodeProfessional.Supplement

    ''' <summary>
    ''' This default is the string "0", not a number, because the supplement digits are kept as
    ''' text.
    ''' </summary>
    <Category("条码设置 - Ean And Upc")> _
     <DisplayName("附加码值")> _
     <MergableProperty(True)> _
     <DefaultValue("0")> _
     <PropertyOrder(2)> _
    Public Property EanUpcSupplementCode() As String

    ''' <summary>
    ''' The separation and top margin share the same default but are independent values.
    ''' </summary>
    <Category("条码设置 - Ean And Upc")> _
     <DisplayName("附加码左距")> _
     <MergableProperty(True)> _
     <DefaultValue(3.81)> _
     <PropertyOrder(3)> _
    Public Property EanUpcSupplementSeparation() As Double

    <Category("条码设置 - Ean And Upc")> _
       <DisplayName("附加码上距")> _
       <MergableProperty(True)> _
       <DefaultValue(3.81)> _
      <PropertyOrder(4)> _
    Public Property EanUpcSupplementTopMargin() As Double

    <Category("条码设置 - Ean And Upc")> _
        <DisplayName("显示防护条")> _
        <MergableProperty(True)> _
        <DefaultValue(True)> _
     <PropertyOrder(5)> _
    Public Property GuardBar() As Boolean

    ''' <summary>
    ''' The guard bar height is separate from BarHeight and from the GuardBar switch above it.
    ''' </summary>
    <Category("条码设置 - Ean And Upc")> _
      <DisplayName("防护条高度")> _
      <MergableProperty(True)> _
      <DefaultValue(6.35)> _
      <PropertyOrder(6)> _
    Public Property GuardBarHeight() As Double

    <Category("条码设置 - Ean And Upc")> _
       <DisplayName("编码方式")> _
       <MergableProperty(True)> _
       <DefaultValue(0)> _
      <PropertyOrder(7)> _
    Public Property UpcESystem() As Neodynamic.WinControls.BarcodeProfessional.UpcE

#End Region

#Region "条码设置 - ExpandedStacked"

    ''' <summary>
    ''' This is an Integer defaulting to 4, with no bounds enforced here.
    ''' </summary>
    <Category("条码设置 - ExpandedStacked")> _
        <DisplayName("每行段数")> _
       <MergableProperty(True)> _
       <DefaultValue(4)> _
      <PropertyOrder(1)> _
    Public Property SegmentsPerRow() As Integer

#End Region

#Region "条码设置 - HIBC"

    ''' <summary>
    ''' This Boolean defaults to True in the grid but starts False as an auto-property.
    ''' </summary>
    <Category("条码设置 - HIBC")> _
        <DisplayName("格式化替换文本")> _
        <MergableProperty(True)> _
        <DefaultValue(True)> _
      <PropertyOrder(1)> _
    Public Property HibcFormatHumanReadableText() As Boolean

#End Region

#Region "条码设置 - ISBT"

    <Category("条码设置 - ISBT")> _
        <DisplayName("数据结构")> _
        <MergableProperty(True)> _
        <DefaultValue(0)> _
      <PropertyOrder(1)> _
    Public Property Isbt128DataStructure() As Neodynamic.WinControls.BarcodeProfessional.Isbt128DataStructure

#End Region

#Region "条码设置 - MaxiCode"

    ''' <summary>
    ''' The enum default is written as the Integer 4.
    ''' </summary>
    <Category("条码设置 - MaxiCode")> _
        <DisplayName("编码模式")> _
        <MergableProperty(True)> _
        <DefaultValue(4)> _
        <PropertyOrder(1)> _
    Public Property MaxiCodeMode() As Neodynamic.WinControls.BarcodeProfessional.MaxiCodeModes


    ''' <summary>
    ''' The symbol count and index are a pair, both defaulting to 1. Nothing here checks that the
    ''' index stays within the count.
    ''' </summary>
    <Category("条码设置 - MaxiCode")> _
       <DisplayName("模式字符数量")> _
        <MergableProperty(True)> _
        <DefaultValue(1)> _
        <PropertyOrder(2)> _
    Public Property MaxiCodeSymbolCount() As Integer

    <Category("条码设置 - MaxiCode")> _
         <DisplayName("模式字符位置")> _
         <MergableProperty(True)> _
         <DefaultValue(1)> _
             <PropertyOrder(3)> _
    Public Property MaxiCodeSymbolIndex() As Integer

    <Category("条码设置 - MaxiCode")> _
        <DisplayName("处理波浪符")> _
        <MergableProperty(True)> _
        <DefaultValue(False)> _
         <PropertyOrder(4)> _
    Public Property MaxiCodeProcessTilde() As Boolean

#End Region

#Region "条码设置 - MSI"

    ''' <summary>
    ''' The MSI checksum mode is chosen by enum and kept locally.
    ''' </summary>
    <Category("条码设置 - MSI")> _
        <DisplayName("校验模式")> _
        <MergableProperty(True)> _
        <DefaultValue(0)> _
         <PropertyOrder(1)> _
    Public Property MsiChecksum() As Neodynamic.WinControls.BarcodeProfessional.MsiChecksum

#End Region

#Region "条码设置 - PDF417"

    <Category("条码设置 - PDF417")> _
        <DisplayName("编码类型")> _
        <MergableProperty(True)> _
        <DefaultValue(0)> _
        <PropertyOrder(1)> _
    Public Property Pdf417CompactionType() As Neodynamic.WinControls.BarcodeProfessional.Pdf417CompactionType

    ''' <summary>
    ''' This has order 2, and the error correction level below uses 2.1, so it always lists directly
    ''' after this version setting.
    ''' </summary>
    <Category("条码设置 - PDF417")> _
        <DisplayName("编码版号")> _
        <MergableProperty(True)> _
        <DefaultValue(0)> _
         <PropertyOrder(2)> _
    Public Property MicroPdf417Version() As Neodynamic.WinControls.BarcodeProfessional.MicroPdf417Version

    <Category("条码设置 - PDF417")> _
        <DisplayName("容错级别")> _
        <MergableProperty(True)> _
        <DefaultValue(2)> _
          <PropertyOrder(2.1)> _
    Public Property Pdf417ErrorCorrectionLevel() As Neodynamic.WinControls.BarcodeProfessional.Pdf417ErrorCorrection

    ''' <summary>
    ''' This Double starts at 0.0, the same as its declared default.
    ''' </summary>
    <Category("条码设置 - PDF417")> _
       <DisplayName("高度比例")> _
       <MergableProperty(True)> _
       <DefaultValue(0.0)> _
          <PropertyOrder(3)> _
    Public Property Pdf417AspectRatio() As Double

    ''' <summary>
    ''' Columns and rows both default to 0 and are not validated against each other here.
    ''' </summary>
    <Category("条码设置 - PDF417")> _
       <DisplayName("列数")> _
       <MergableProperty(True)> _
       <DefaultValue(0)> _
       <PropertyOrder(4)> _
    Public Property Pdf417Columns() As Integer

    <Category("条码设置 - PDF417")> _
       <DisplayName("行数")> _
       <MergableProperty(True)> _
       <DefaultValue(0)> _
    <PropertyOrder(5)> _
    Public Property Pdf417Rows() As Integer

    <Category("条码设置 - PDF417")> _
     <DisplayName("右侧截断")> _
     <MergableProperty(True)> _
     <DefaultValue(False)> _
    <PropertyOrder(6)> _
    Public Property Pdf417Truncated() As Boolean


    ''' <summary>
    ''' The file ID defaults to the text "000" and is kept as a string.
    ''' </summary>
    <Category("条码设置 - PDF417")> _
        <DisplayName("文件ID")> _
        <MergableProperty(True)> _
        <DefaultValue("000")> _
      <PropertyOrder(7)> _
    Public Property Pdf417FileId() As String


    ''' <summary>
    ''' The segment count and the segment index below both default to 0. No relation between them is
    ''' enforced here.
    ''' </summary>
    <Category("条码设置 - PDF417")> _
        <DisplayName("分段总数")> _
        <MergableProperty(True)> _
        <DefaultValue(0)> _
      <PropertyOrder(8)> _
    Public Property Pdf417SegmentCount() As Integer

    <Category("条码设置 - PDF417")> _
      <DisplayName("分段位置")> _
      <MergableProperty(True)> _
     <DefaultValue(0)> _
    <PropertyOrder(9)> _
    Public Property Pdf417SegmentIndex() As Integer

#End Region

#Region "条码设置 - Pharmacode"

    ''' <summary>
    ''' All Pharmacode sizes are Doubles stored locally. Their defaults differ per property.
    ''' </summary>
    <Category("条码设置 - Pharmacode")> _
        <DisplayName("条间距")> _
        <MergableProperty(True)> _
        <DefaultValue(1.0592)> _
      <PropertyOrder(1)> _
    Public Property PharmacodeBarsSpacing() As Double

    <Category("条码设置 - Pharmacode")> _
                <DisplayName("宽条尺寸")> _
                <MergableProperty(True)> _
                <DefaultValue(1.5875)> _
      <PropertyOrder(2)> _
    Public Property PharmacodeThickBarWidth() As Double

    <Category("条码设置 - Pharmacode")> _
        <DisplayName("窄条尺寸")> _
        <MergableProperty(True)> _
        <DefaultValue(0.5283)> _
      <PropertyOrder(3)> _
    Public Property PharmacodeThinBarWidth() As Double

#End Region

#Region "条码设置 - Planet"

    ''' <summary>
    ''' The short-bar and tall-bar heights are separate values. Nothing here enforces which one is
    ''' larger.
    ''' </summary>
    <Category("条码设置 - Planet")> _
        <DisplayName("短条高度")> _
        <MergableProperty(True)> _
        <DefaultValue(5.0)> _
        <PropertyOrder(1)> _
    Public Property PlanetHeightShortBar() As Double


    <Category("条码设置 - Planet")> _
        <DisplayName("长条高度")> _
        <MergableProperty(True)> _
        <DefaultValue(10.0)> _
        <PropertyOrder(2)> _
    Public Property PlanetHeightTallBar() As Double

#End Region

#Region "条码设置 - Postal4State"

    ''' <summary>
    ''' The category text "Postal 4-State" differs from the region label, and the grid groups by the
    ''' attribute, not the region.
    ''' </summary>
    <Category("条码设置 - Postal 4-State")> _
        <DisplayName("起止标记")> _
        <MergableProperty(True)> _
        <DefaultValue(True)> _
        <PropertyOrder(1)> _
    Public Property Postal4StateAddStartStopChar() As Boolean


    <Category("条码设置 - Postal 4-State")> _
       <DisplayName("条间距")> _
       <MergableProperty(True)> _
       <DefaultValue(0.795)> _
          <PropertyOrder(2)> _
    Public Property Postal4StateBarsSpacing() As Double

    ''' <summary>
    ''' The tracker bar height and width are independent of the general BarWidth and BarHeight.
    ''' </summary>
    <Category("条码设置 - Postal 4-State")> _
          <DisplayName("条高度")> _
          <MergableProperty(True)> _
          <DefaultValue(2.032)> _
         <PropertyOrder(3)> _
    Public Property Postal4StateTrackerBarHeight() As Double

    <Category("条码设置 - Postal 4-State")> _
         <DisplayName("条宽度")> _
         <MergableProperty(True)> _
         <DefaultValue(0.5283)> _
          <PropertyOrder(4)> _
    Public Property Postal4StateTrackerBarWidth() As Double


#End Region

#Region "条码设置 - Postnet"

    ''' <summary>
    ''' These mirror the Planet heights, with the same defaults, but are stored separately.
    ''' </summary>
    <Category("条码设置 - Postnet")> _
         <DisplayName("短条高度")> _
         <MergableProperty(True)> _
         <DefaultValue(5.0)> _
         <PropertyOrder(1)> _
    Public Property PostnetHeightShortBar() As Double

    <Category("条码设置 - Postnet")> _
         <DisplayName("长条高度")> _
         <MergableProperty(True)> _
         <DefaultValue(10.0)> _
         <PropertyOrder(2)> _
    Public Property PostnetHeightTallBar() As Double

#End Region

#Region "条码设置 - QR Code"

    ''' <summary>
    ''' This shares its display name with QRCodeVersion. The grid tells the two apart only by their
    ''' position, order 1 versus 3.
    ''' </summary>
    <Category("条码设置 - QR Code")> _
<DisplayName("编码版号")> _
<MergableProperty(True)> _
    <DefaultValue(0)> _
    <PropertyOrder(1)> _
    Public Property MicroQRCodeVersion() As Neodynamic.WinControls.BarcodeProfessional.MicroQRCodeVersion


    <Category("条码设置 - QR Code")> _
<DisplayName("编码方式")> _
<MergableProperty(True)> _
        <DefaultValue(0)> _
     <PropertyOrder(2)> _
    Public Property QRCodeEncoding() As Neodynamic.WinControls.BarcodeProfessional.QRCodeEncoding

    <Category("条码设置 - QR Code")> _
<DisplayName("编码版号")> _
<MergableProperty(True)> _
         <DefaultValue(0)> _
     <PropertyOrder(3)> _
    Public Property QRCodeVersion() As Neodynamic.WinControls.BarcodeProfessional.QRCodeVersion


    ''' <summary>
    ''' The enum default is written as the Integer 1.
    ''' </summary>
    <Category("条码设置 - QR Code")> _
       <DisplayName("容错级别")> _
       <MergableProperty(True)> _
    <DefaultValue(1)> _
    <PropertyOrder(4)> _
    Public Property QRCodeErrorCorrectionLevel() As Neodynamic.WinControls.BarcodeProfessional.QRCodeErrorCorrectionLevel


    ''' <summary>
    ''' EncodingNameSelector is the type converter the grid uses for this string. The default name
    ''' is "gb2312".
    ''' </summary>
    <Category("条码设置 - QR Code")> _
     <DisplayName("字符编码")> _
     <MergableProperty(True)> _
     <DefaultValue("gb2312")> _
     <TypeConverter(GetType(EncodingNameSelector))> _
     <PropertyOrder(5)> _
    Public Property QRCodeByteEncodingName() As String

    ''' <summary>
    ''' Order 7 follows 5 with no 6 in this category. The gap does not change the sort.
    ''' </summary>
    <Category("条码设置 - QR Code")> _
      <DisplayName("模组尺寸")> _
      <MergableProperty(True)> _
      <DefaultValue(1.0592)> _
      <PropertyOrder(7)> _
    Public Property QRCodeModuleSize() As Double


#End Region

#Region "条码设置 - Telepen"

    <Category("条码设置 - Telepen")> _
               <DisplayName("编码方式")> _
               <MergableProperty(True)> _
               <DefaultValue(0)> _
              <PropertyOrder(1)> _
    Public Property TelepenEncoding() As Neodynamic.WinControls.BarcodeProfessional.TelepenEncoding

#End Region

#Region "条码设置 - USPS FIM"

    ''' <summary>
    ''' The FIM pattern is kept locally like the other symbology-specific options.
    ''' </summary>
    <Category("条码设置 - USPS FIM")> _
         <DisplayName("编码方式")> _
         <MergableProperty(True)> _
         <DefaultValue(0)> _
      <PropertyOrder(1)> _
    Public Property UspsFimPattern() As Neodynamic.WinControls.BarcodeProfessional.FIM


#End Region

#Region "条码设置 - USPS Horizontal Bars"

    ''' <summary>
    ''' This has no DisplayName, so the grid shows the property name. The Integer default is 10.
    ''' </summary>
    <Category("条码设置 - USPS Horizontal Bars")> _
            <MergableProperty(True)> _
            <DefaultValue(10)> _
      <PropertyOrder(1)> _
    Public Property UspsHorizontalBarsCount() As Integer

#End Region

End Class
