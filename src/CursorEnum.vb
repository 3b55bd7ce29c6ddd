' Names mouse cursor shapes, numbered from 0 in declared order: AppStarting is 0 and WaitCursor is
' 27.
#Region "光标"
Public Enum CursorEnum
  AppStarting

  Arrow

  Cross

  [Default]

  Hand

  Help

  HSplit

  IBeam

  No

  NoMove2D

  NoMoveHoriz

  NoMoveVert

  PanEast

  PanNE

  PanNorth

  PanNW

  PanSE

  PanSouth

  PanSW

  PanWest

  SizeAll

  SizeNESW

  SizeNS

  SizeNWSE

  SizeWE

  UpArrow

  VSplit

  WaitCursor
End Enum
#End Region
