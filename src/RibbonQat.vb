' Specializes RibbonItemContainer into the quick access toolbar. The name is hidden and returns
' Nothing, Enabled is hidden and fixed at True, and a BelowRibbon flag's setter stores into
' m_BelowRibbon. Unlike RibbonConfigToolBar, it does not pin Visible.
Option Compare Text

Imports System
Imports System.ComponentModel

''' <summary>
''' 表示快速访问工具栏
''' </summary>
<HelpID("1095")> _
Class RibbonQat
    Inherits RibbonItemContainer

    Private m_BelowRibbon As Boolean

    ''' <summary>
    ''' 总为空
    ''' </summary>
    <Browsable(False)> _
    Public Overloads ReadOnly Property Name() As String
        Get
            Return Nothing
        End Get
    End Property

    <Browsable(False)> _
    Public ReadOnly Property Enabled() As Boolean
        Get
            Return True
        End Get
    End Property


    ''' <summary>
    ''' 获取或设置快速访问菜单是否位于Ribbon下方。
    ''' </summary>
    <DisplayName("处于下端"), Category("属性"), PropertyOrder(100), Description("快速访问菜单是否位于Ribbon的下方。")> _
    Public WriteOnly Property BelowRibbon() As Boolean
        Set(ByVal value As Boolean)
            m_BelowRibbon = value
        End Set
    End Property
End Class
