Imports System.ComponentModel
''' <summary>
''' Caption-only list button. Text is write-only and kept in _Text.
''' </summary>
<CodeCategory("RibbonCrossTableList")> _
Friend Class RibbonCrossTableList
    Inherits ToolbarButton
#Region "属性"
    <Category("属性"), PropertyOrder(1.1), DisplayName("标题")> _
    Public WriteOnly Property Text As String
        Set(ByVal value As String)
            _Text = value
        End Set
    End Property
#End Region

#Region "Private"
    Private _Text As String
#End Region
End Class
