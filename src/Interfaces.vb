#Region "列表格架隐藏的接口"

''' <summary>
''' The single method takes no arguments and returns nothing.
''' </summary>
Public Interface SetReadOnlyInterFace
  Sub SetReadOnlyProperty()

  ''' <summary>
  ''' 是否只读: Default 为不只读
  ''' </summary>
  Property [ReadOnly]() As BooleanEnum
End Interface
#End Region


#Region "日期编辑器中,控制日历显示"

''' <summary>
''' Implementers must give both members a getter and a setter.
''' </summary>
Public Interface DateEditorInterface

  ''' <summary>
  ''' 是否显示周数
  ''' </summary>
  Property ShowWeekNumbers() As Boolean

  ''' <summary>
  ''' 获取或设置下拉式日历的尺寸
  ''' </summary>
  Property CalendarDimensions() As Size
End Interface

#End Region
