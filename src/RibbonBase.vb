' Root of the ribbon and context-menu types. It holds a data row and a name, and exposes an
' item-type enum and a type string. DataRow and RibbonItemType are Friend and hidden from the
' grid, while Name and Type appear under 属性 with OnlyForDesigner set.
Option Compare Text

Imports System
Imports System.ComponentModel

''' <summary>
''' 表示Ribbon的基类
''' </summary>
Class RibbonBase

    Private m_DataRow As DataRow
    Private m_Name As String

    <Browsable(False)> _
    Friend ReadOnly Property RibbonItemType() As RibbonItemTypeEnum

    <Browsable(False)> _
    Friend ReadOnly Property DataRow() As DataRow
        Get
            Return m_DataRow
        End Get
    End Property

    ''' <summary>
    ''' 获取名称
    ''' </summary>
    <DisplayName("名称"), Category("属性"), OnlyForDesigner(True), PropertyOrder(1)> _
    Public WriteOnly Property Name() As String
        Set(ByVal value As String)
            m_Name = value
        End Set
    End Property

    ''' <summary>
    ''' 获取类型
    ''' </summary>
    <DisplayName("类型"), Category("属性"), OnlyForDesigner(True), PropertyOrder(1)> _
    Public ReadOnly Property Type() As String
End Class
