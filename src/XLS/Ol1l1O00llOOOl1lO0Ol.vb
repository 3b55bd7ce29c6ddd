' Defines horizontal, vertical and diagonal alignment options for spreadsheet cells. Undefined is
' -1, so every real setting is zero or above.
Imports C1.C1Excel


Namespace XLS
  Public Enum AlignHorzEnum

    Center = 2

    Fill = 4

    General = 0

    Justify = 5

    Left = 1

    Right = 3

    Selection = 6

    Undefined = -1
  End Enum

  Public Enum AlignVertEnum

    Bottom = 2

    Center = 1

    Justify = 3

    Top = 0

    Undefined = -1
  End Enum

  Public Enum DiagonalEnum

    Backward = 2

    Forward = 1

    None = 0
  End Enum

End Namespace
