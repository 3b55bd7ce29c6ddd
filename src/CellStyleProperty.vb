' Holds one named cell style for editing in a property grid: three font flags, a text colour, a
' background colour and a name. Each property is a bare get and set over one private field, with
' no validation and no change notification. DisplayName and Category give the grid its Chinese
' labels and groups, and PropertyOrder numbers the entries 1 to 6. The three Boolean flags declare
' a default of False, which matches the value the fields hold in a new instance.
Option Compare Text
Imports System.ComponentModel


Public Class CellStyleProperty
    <DisplayName("加粗"), Category("字体"), DefaultValue(False), PropertyOrder(1)> _
    Public Property FontBold() As Boolean
        Get
            Return bolFontBold
        End Get
        Set(ByVal value As Boolean)
            bolFontBold = value
        End Set
    End Property
    Private bolFontBold As Boolean

    <DisplayName("下划线"), Category("字体"), DefaultValue(False), PropertyOrder(2)> _
    Public Property FontUnderLine() As Boolean
        Get
            Return bolFontUnderLine
        End Get
        Set(ByVal value As Boolean)
            bolFontUnderLine = value
        End Set
    End Property
    Private bolFontUnderLine As Boolean

    <DisplayName("删除线"), Category("字体"), DefaultValue(False), PropertyOrder(3)> _
    Public Property FontStrikeout() As Boolean
        Get
            Return bolFontStrikeout
        End Get
        Set(ByVal value As Boolean)
            bolFontStrikeout = value
        End Set
    End Property
    Private bolFontStrikeout As Boolean

    ''' <summary>
    ''' Neither colour property declares a DefaultValue, and the fields start as Color.Empty, so any
    ''' value, including Empty, is accepted and stored as it is.
    ''' </summary>
    <DisplayName("字体颜色"), Category("颜色"), PropertyOrder(4)> _
    Public Property ForeColor() As Color
        Get
            Return clrForeColor
        End Get
        Set(ByVal value As Color)
            clrForeColor = value
        End Set
    End Property
    Private clrForeColor As Color

    <DisplayName("背景颜色"), Category("颜色"), PropertyOrder(5)> _
    Public Property BackColor() As Color
        Get
            Return clrBackColor
        End Get
        Set(ByVal value As Color)
            clrBackColor = value
        End Set
    End Property
    Private clrBackColor As Color

    <DisplayName("名称"), Category("基本"), PropertyOrder(6)> _
    Public Property Name() As String
        Get
            Return strName
        End Get
        Set(ByVal value As String)
            strName = value
        End Set
    End Property
    ''' <summary>
    ''' Starts as Nothing, so code that reads Name must allow for a style that has not been named.
    ''' </summary>
    Private strName As String
End Class
