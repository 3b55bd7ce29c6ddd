''' <summary>
''' Names column data types, each with a fixed explicit integer code.
''' </summary>
Public Enum ColumnDataTypeEnum
  [String] = 202

  DateTime = 7

  [Boolean] = 11

  Text = 203

  [Integer] = 3

  [Long] = 20

  [Short] = 2

  [Byte] = 17

  [Double] = 5

  [Single] = 4

  [Decimal] = 131
End Enum
