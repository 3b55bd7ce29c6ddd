' Holds bold, underline and strikeout flags, two colors and a name for a cell; of these, only the
' name can be set.
Imports System.ComponentModel

Friend Class CellFontStyle
    Private _Bold As Boolean
    Private _UnderLine As Boolean
    Private _Strikeout As Boolean
    Private _BackColor As Color
    Private _FontColor As Color
    Private _Name As String

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Category and DisplayName label this property in a property grid.
    ''' </summary>
    <Category("基本"), DisplayName("名称"), PropertyOrder(6)> _
    Public WriteOnly Property Name() As String
        Set(ByVal value As String)
            _Name = value
        End Set
    End Property
End Class
