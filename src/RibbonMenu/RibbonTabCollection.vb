Namespace RibbonMenu

#Region "RibbonTabCollection集合"
  <System.Reflection.DefaultMember("Item")> _
  Partial Public Class RibbonTabCollection
    Implements IEnumerable

#Region "成员变量"
    ''' <summary>
    ''' The ComponentOne tab collection this class wraps.
    ''' </summary>
    Private ribbonTabs As C1.Win.C1Ribbon.RibbonTabCollection
#End Region
  End Class

#End Region


End Namespace
