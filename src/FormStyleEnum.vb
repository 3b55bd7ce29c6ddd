#Region "窗体事件集合"

''' <summary>
''' DropDownForm has no explicit value, so it takes 6, one after 主窗口 = 5.
''' </summary>
Public Enum FormStyleEnum
  ''' <summary>
  ''' 并列
  ''' </summary>
  [并列] = 0

  ''' <summary>
  ''' 停靠
  ''' </summary>
  [停靠] = 1

  ''' <summary>
  ''' 独立
  ''' </summary>
  [独立] = 2

  ''' <summary>
  ''' 模式窗口
  ''' </summary>
  模式 = 3

  ''' <summary>
  ''' 共有
  ''' </summary>
  共有 = 4

  ''' <summary>
  ''' 主窗口
  ''' </summary>
  主窗口 = 5

  ''' <summary>
  ''' 下拉窗体
  ''' </summary>
  DropDownForm
End Enum
#End Region
