Namespace RibbonMenu

#Region "RibbonTabCollection集合"
  <System.Reflection.DefaultMember("Item")> _
  Partial Public Class RibbonTabCollection
    Implements IEnumerable

#Region "成员变量"
    ''' <summary>
    ''' The ComponentOne tab collection this class wraps: the main window's ribbon tabs once
    ''' RibbonCreateor has built the ribbon, empty before.
    ''' </summary>
    Friend ribbonTabs As New C1.Win.C1Ribbon.RibbonTabCollection
#End Region

    ''' <summary>
    ''' 获取Ribbon的功能区数量
    ''' </summary>
    Public ReadOnly Property Count() As Integer
      Get
        Return ribbonTabs.Count
      End Get
    End Property

    ''' <summary>
    ''' 获取指定索引的功能区
    ''' </summary>
    Public ReadOnly Property Item(ByVal Index As Integer) As TabPage
      Get
        Return ribbonTabs(Index)
      End Get
    End Property

    ''' <summary>
    ''' 获取指定名称的功能区，没有时返回 Nothing
    ''' </summary>
    Public ReadOnly Property Item(ByVal Name As String) As TabPage
      Get
        For Each tab As TabPage In ribbonTabs
          If String.Equals(tab.Name, Name, StringComparison.OrdinalIgnoreCase) Then Return tab
        Next
        Return Nothing
      End Get
    End Property

    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
      Return New RibbonTabEnumerator(Me)
    End Function
  End Class

#End Region


End Namespace
