''' <summary>
''' Keeps row, column, span, height, level, alignment and several string settings in private fields
''' with no accessors. ProjectConfig declares no members.
''' </summary>
Friend Class CellLayout

  Private m_Row As Integer
  Private m_Column As Integer
  Private m_Key As String
  Private m_Name As String
  Private m_Caption As String
  Private m_Text As String
  Private m_Format As String
  Private m_Tag As String
  Private m_Height As Integer
  Private m_Span As Integer
  Private m_Level As Integer
  Private m_Style As String
  Private w As Integer
  Private x As Integer
  Private m_Align As Integer
End Class

Public Module ProjectConfig
End Module
