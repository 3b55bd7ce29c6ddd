' Declares option sets for tab docking, image layout, charts, labels, bar codes, line and mark
' styles, sizing and spacing commands, and visual styles. Some enums take default values from zero
' in declared order. Others give explicit numbers that need not follow declaration order. Code
' that saves or converts these values depends on the numbers, not the position, staying unchanged.
#Region "命名空间Evvivia"

#Region "窗体选项卡停靠所在边枚举"
Public Enum AlignDirectionEnum
  ''' <summary>
  ''' 窗体选项卡停靠在左边
  ''' </summary>
  Left

  ''' <summary>
  ''' 窗体选项卡停靠在右边
  ''' </summary>
  Right

  ''' <summary>
  ''' 窗体选项卡停靠在上边
  ''' </summary>
  Top

  ''' <summary>
  ''' 窗体选项卡停靠在下边
  ''' </summary>
  Bottom
End Enum
#End Region

#Region "文本Image关系枚举"
Public Enum TextImageRelationEnum
  ''' <summary>
  ''' 自动
  ''' </summary>
  Automatic

  ''' <summary>
  ''' 图像显示在文本上面
  ''' </summary>
  ImageAboveText

  ''' <summary>
  ''' 图像显示在文本左边
  ''' </summary>
  ImageBeforeText

End Enum
#End Region

#Region "图像大小模式"
Public Enum ImageSizeMode
  ''' <summary>
  ''' 普通 
  ''' </summary>
  Normal

  ''' <summary>
  ''' 图片居中
  ''' </summary>
  CenterImage

  ''' <summary>
  ''' 拉伸图片
  ''' </summary>
  StretchImage

  ''' <summary>
  ''' 自动缩放
  ''' </summary>
  Zoom
End Enum
#End Region

#Region "坐标"
''' <summary>
''' The values run North 0, South 1, East 2, West 3, the reverse of declaration order. West is
''' listed first but its number is 3.
''' </summary>
Public Enum CompassEnum
  ''' <summary>
  ''' 西
  ''' </summary>
  West = 3

  ''' <summary>
  ''' 东
  ''' </summary>
  East = 2

  ''' <summary>
  ''' 南
  ''' </summary>
  South = 1

  ''' <summary>
  ''' 北
  ''' </summary>
  North = 0

End Enum
#End Region

#Region "图表类型枚举"
''' <summary>
''' Every number from 0 to 12 is used exactly once: XYPlot is 0, Pie 1, and so on up to Histogram
''' 12.
''' </summary>
Public Enum ChartTypeEnum
  Area = 3
  Bar = 2
  Bubble = 6
  Candle = 9
  Gantt = 10
  Hilo = 7
  HiloOpenClose = 8
  Histogram = 12
  Pie = 1
  Polar = 4
  Radar = 5
  [Step] = 11
  XYPlot = 0
End Enum
#End Region

#Region "分布图类型枚举"
Public Enum HistogramTypeEnum
  FrequencyGraph = 1
  Histogram = 0
  SteppedFrequencyGraph = 2
End Enum
#End Region

#Region "曲线拟合方法枚举"
Public Enum FitTypeEnum
  ''' <summary>
  ''' 折线连接
  ''' </summary>
  Line

  ''' <summary>
  ''' 通过数据点绘制曲线
  ''' </summary>
  Spline

  ''' <summary>
  ''' 任用控制点绘制曲线
  ''' </summary>
  Beziers
End Enum
#End Region

#Region "标注方向枚举"
''' <summary>
''' Compass points go clockwise from North 0 to NorthWest 7, followed by Radial 8, Orthogonal 9 and
''' Auto 10.
''' </summary>
Public Enum LabelCompassEnum
  Auto = 10
  East = 2
  North = 0
  NorthEast = 1
  NorthWest = 7
  Orthogonal = 9
  Radial = 8
  South = 4
  SouthEast = 3
  SouthWest = 5
  West = 6
End Enum
#End Region

#Region "标注方式枚举"
Public Enum DisplayTypeEnum
  Show = 0
  Hide = 1
  Exclude = 2
  ExcludeHoles = 3
End Enum
#End Region

#Region "柱状图显示方向枚举"
Public Enum BarDirectionEnum
  Normal

  Up

  Down
End Enum
#End Region

#Region "数值类型枚举"
''' <summary>
''' Members take 0 to 6 in declared order, so 整数 is 0 and 高精度小数 is 6. The trailing comments name the
''' matching .NET numeric type.
''' </summary>
Public Enum NumericTypeEnum
  整数 'int

  长整数 '  long

  短整数 ' short

  微整数 ' sbyte

  双精度小数 '  double

  单精度小数 ' float

  高精度小数 ' decimal
End Enum
#End Region

#Region "ADOX列类型枚举"
''' <summary>
''' Members follow the same order as ColumnDataTypeEnum but are numbered 0 to 10 in sequence. A
''' direct numeric cast between the two enums therefore lands on the wrong member.
''' </summary>
Public Enum ADOXType
  [String] = 0
  DateTime = 1
  [Boolean] = 2
  Text = 3
  [Integer] = 4
  [Long] = 5
  [Short] = 6
  [Byte] = 7
  [Double] = 8
  [Single] = 9
  [Decimal] = 10
End Enum
#End Region

#Region "条形码类型枚举"
Public Enum BarCodeEnum
  Codabar = 5
  Code128 = 3
  Code39 = 1
  Code93 = 2
  CodeI2of5 = 4
  Ean13 = 7
  Ean8 = 8
  PostNet = 6
  UpcA = 9
  None = 0
End Enum
#End Region

#Region "线型枚举"
''' <summary>
''' Solid is 0, and None comes after the drawn patterns as 5.
''' </summary>
Public Enum LinePatternEnum
  Dash = 1
  DashDot = 3
  DashDotDot = 4
  dot = 2
  Solid = 0
  None = 5
End Enum
#End Region

#Region "标记形状枚举"
Public Enum MarkShapeEnum
  Box = 1
  Circle = 11
  Cross = 9
  DiagCross = 10
  Diamond = 4
  Dot = 2
  HorizontalLine = 8
  InvertedTri = 5
  None = 0
  OpenDiamond = 14
  OpenInvertedTri = 15
  OpenTri = 13
  Square = 12
  Star = 6
  Tri = 3
  VerticalLine = 7
End Enum
#End Region

#Region "统一尺寸类型枚举"
Public Enum SameSizeTypeEnum
  Size = 0
  Height = 1
  Width = 2
End Enum
#End Region

#Region "统一间距类型枚举"
Public Enum SameSpaceTypeEnum
  Horizontal = 0
  Vertical = 1
End Enum
#End Region

#Region "调整大小方向枚举"
''' <summary>
''' The four edges take 0 to 3 and the four corners take 4 to 7.
''' </summary>
Public Enum SizerDirection
  Left = 0
  Top = 1
  Right = 2
  Bottom = 3
  LeftTop = 4
  RightTop = 5
  LeftBottom = 6
  RightBottom = 7
End Enum
#End Region

#Region "视觉样式枚举"
Public Enum VisualStyleEnum
  Office2007Blue = 0
  Office2007Silver = 1
  Office2007Black = 2
End Enum
#End Region
#End Region
