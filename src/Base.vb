' Declares two interfaces. DynaBnd sets a field name. InterfaceTabindexHandler starts and stops
' tab-order assignment for new controls, fed through write-only current and maximum tab numbers.
Imports System.Windows.Forms
Imports System.Data.SqlTypes

#Region "DynaBnd"

Friend Interface DynaBnd
  Sub SetindField(ByVal p_strFieldName As String)
End Interface

#End Region

Public Interface InterfaceTabindexHandler

#Region "设置新建的控件Tabindex"
  Sub StartSetTabOrder()
#End Region

#Region "停止设置新建控件Tabindex"
  Sub StopSetTabOrder()
#End Region

  ''' <summary>
  ''' 设置顺序时下一个控件得到的 Tab 序号
  ''' </summary>
  WriteOnly Property CurrentTabOrder() As Integer

  ''' <summary>
  ''' 设置顺序的控件中最大的 Tab 序号
  ''' </summary>
  WriteOnly Property MaxTabOrder() As Integer

End Interface
