' Adds what a button with a dropdown list or menu needs to RibbonItem: an item entry edited
' through RibbonItemCollectionEditor, and DropDown and DropDownClosed scripts stored in m_DropDown
' and m_DropDownClosed. RibbonApplicationMenu builds on this class.
Option Compare Text

Imports System
Imports System.ComponentModel
Imports System.Collections
Imports System.Drawing.Design

''' <summary>
''' 表示下拉列表容器按钮和下拉菜单容器按钮
''' </summary>
Class RibbonDropDownItem
    Inherits RibbonItem

    Private m_DropDown As EventString
    Private m_DropDownClosed As EventString

    ''' <summary>
    ''' Passes the row straight to the base constructor. Nothing else is set up here, so both event
    ''' fields start as Nothing.
    ''' </summary>
    Sub New(ByVal dr As DataRow)
        MyBase.New(dr)
    End Sub

    ''' <summary>
    ''' 获取或设置按钮中容器中的项目
    ''' </summary>
    <DisplayName("项目"), Category("属性"), Editor(GetType(RibbonItemCollectionEditor), GetType(UITypeEditor)), PropertyOrder(100)> _
    Public WriteOnly Property Items() As Hashtable
        Set(ByVal value As Hashtable)
        End Set
    End Property

    ''' <summary>
    ''' 下拉容器打开时执行
    ''' </summary>
    <Editor(GetType(CodeEditor), GetType(UITypeEditor)), _
    Category("事件"), _
    Description("打开下拉列表或菜单的时候执行。"), _
    PropertyOrder(3), IsEventProperty(True)> _
    Public WriteOnly Property DropDown() As EventString
        Set(ByVal value As EventString)
            m_DropDown = value
        End Set
    End Property

    ''' <summary>
    ''' 下拉容器关闭时执行
    ''' </summary>
    <Editor(GetType(CodeEditor), GetType(UITypeEditor)), _
    Category("事件"), _
    Description("关闭下拉列表或菜单的时候执行。"), _
    PropertyOrder(4), IsEventProperty(True)> _
    Public WriteOnly Property DropDownClosed() As EventString
        Set(ByVal value As EventString)
            m_DropDownClosed = value
        End Set
    End Property
End Class
