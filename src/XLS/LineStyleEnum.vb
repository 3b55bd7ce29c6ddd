Namespace XLS
  ''' <summary>
  ''' Values are not in declaration order. Values 0 to 13 are used, so the next free value is 14.
  ''' </summary>
  Public Enum LineStyleEnum
    ''' <summary>
    ''' 虚线
    ''' </summary>
    Dashed = 3

    ''' <summary>
    ''' 点线
    ''' </summary>
    Dotted = 4

    ''' <summary>
    ''' 双线
    ''' </summary>
    [Double] = 6

    ''' <summary>
    ''' 极细线
    ''' </summary>
    Hair = 7

    ''' <summary>
    ''' 中等
    ''' </summary>
    Medium = 2

    MediumDashDotDotted = 12

    MediumDashDotted = 10

    MediumDashed = 8

    None = 0

    SlantedMediumDashDotted = 13

    Thick = 5

    Thin = 1

    ThinDashDotDotted = 11

    ThinDashDotted = 9
  End Enum
End Namespace
