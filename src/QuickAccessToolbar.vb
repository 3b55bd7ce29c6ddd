' Design-time model of the quick access toolbar. It inherits tooltip, visibility, items and mouse
' scripts from RibbonBaseItem, hides Name and Enabled from the grid, and adds BelowRibbon to place
' the toolbar under the ribbon.
Imports System.ComponentModel
<HelpID("1095")> _
Friend Class QuickAccessToolbar

    Inherits RibbonBaseItem


#Region "属性"

#Region "隐藏属性"


    <Browsable(False)> _
    Public ReadOnly Property Name As String

    <Browsable(False)> _
    Public ReadOnly Property Enabled As Boolean

#End Region

    ''' <summary>
    ''' PropertyOrder(100) puts this after the inherited properties, which use orders 2 to 5.
    ''' </summary>
    <Category("属性"), DisplayName("处于下端"), Description("快速访问菜单是否位于Ribbon的下方。"), PropertyOrder(100)> _
    Public Property BelowRibbon As Boolean

#End Region

    Private mBelowRibbon As Boolean

End Class
