Imports System.ComponentModel

''' <summary>
''' Drop-down ribbon item that adds a caption and an arrow flag, both listed in the 属性 category of
''' the property grid.
''' </summary>
<HelpID("1105"), CodeCategory("RibbonMenuButton")> Friend Class RibbonMenuButton
    Inherits RibbonDropDownItem
    ''' <summary>
    ''' Backing fields for the two write-only properties; each setter stores its value unchanged.
    ''' </summary>
    Private sText As String, bArrowVisible As Boolean
    ''' <summary>
    ''' Write-only, so a value can be assigned but not read back through this property.
    ''' </summary>
    <DisplayName("标题"), Category("属性"), PropertyOrder(1.1)> Public WriteOnly Property Text() As String
        Set(ByVal value As String)
            sText = value
        End Set
    End Property

    ''' <summary>
    ''' DefaultValue(True) only sets the grid default. bArrowVisible itself starts as False.
    ''' </summary>
    <PropertyOrder(1.2), Category("属性"), DefaultValue(True), DisplayName("显示箭头")> Public WriteOnly Property ArrowVisible() As Boolean
        Set(ByVal value As Boolean)
            bArrowVisible = value
        End Set
    End Property
End Class
