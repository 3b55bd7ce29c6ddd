Imports System.ComponentModel
''' <summary>
''' Caption-only list button. Text is kept in _Text.
''' </summary>
<CodeCategory("RibbonCrossTableList")> _
Friend Class RibbonCrossTableList
    Inherits ToolbarButton
#Region "属性"
    <Category("属性"), PropertyOrder(1.1), DisplayName("标题")> _
    Public Property Text As String
        Get
            Return _Text
        End Get
        Set(ByVal value As String)
            _Text = value
        End Set
    End Property
#End Region

#Region "Private"
    Private _Text As String
#End Region
End Class
