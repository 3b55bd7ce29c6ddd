' Ribbon tool bar item based on RibbonBaseItem, tagged with a category and help ID.
#Region "CommandClass" '此Item为自定义编辑器, 不可在TreeView中显示

<CodeCategory("RibbonToolBar"), HelpID("1126")> _
Friend Class RibbonToolBar
  Inherits RibbonBaseItem

End Class

#End Region
