' Lists the kinds of ribbon item and the sides where a configuration pane can sit.
#Region "动态绑定枚举"
Public Enum RibbonItemTypeEnum
  Ribbon
  ApplicationMenu
  QAT
  ConfigBar
  PaperList
  Tab
  WindowList
  Group
  ToggleGroup
  ToolBar
  Button
  CheckBox
  ColorPicker
  ComboBox
  TextBox
  FontComboBox
  Label
  MenuButton
  Separator
  SplitButton
  ToggleButton
  TableViewList
  GroupTableList
  CrossTableList
  SubtotalModeList
  ExcelReportList
  CodeReportList
  DatePicker
  NumericBox
  ProgressBar

  ''' <summary>
  ''' Context items jump to 128, so ContextCommand is 129 and ContextCommandMenu is 130. The items
  ''' above run from Ribbon 0 to ProgressBar 29.
  ''' </summary>
  ContextMenu = 128

  ContextCommand

  ContextCommandMenu

End Enum
#End Region

#Region "配置面板所在的位置"
Public Enum RibbonPaneEnum
  Left
  Right
  Bottom
End Enum
#End Region
