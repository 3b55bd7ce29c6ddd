#Region "命名空间Evvivia"

#Region "控件类型枚举"
''' <summary>
''' Controls use 0 to 35, and form or table items use 228 to 233. New controls take 36 upward.
''' </summary>
Public Enum ControlTypeEnum
  ''' <summary>
  ''' Each member has an explicit number, so reordering members or inserting new ones leaves every
  ''' other member's value unchanged.
  ''' </summary>
  Label = 0

  TextBox = 1

  Button = 2

  CheckBox = 3

  RadioButton = 4

  ComboBox = 5

  NumericComboBox = 6

  TopicBar = 7

  DateTimePicker = 8

  ListBox = 9

  CheckedListBox = 10

  GroupBox = 11

  Panel = 12

  SplitContainer = 13

  PictureBox = 14

  TabControl = 15

  TreeView = 16

  ProgressBar = 17

  Chart = 18

  PictureViewer = 19

  FileManager = 20

  ColorLabel = 21

  CheckedComboBox = 22

  NavBar = 23

  DataList = 24

  WebBrowser = 25

  Painter = 26

  Line = 27

  BarCode = 28

  QRCode1 = 29

  DropDownBox = 30

  Calendar = 31

  TrackBar = 32

  RecordGrid = 33

  TimeSpanBox = 34

  FullPath = 35

  ''' <summary>
  ''' Numbers 36 to 227 have no member here, so converting one of them to this enum still succeeds
  ''' but gives an unnamed value.
  ''' </summary>
  MainForm = 228

  Form = 229

  MainTable1 = 230

  Table = 231

  MemoEditBox = 232

  DropDownForm = 233
End Enum
#End Region
#End Region
