' Models a top-level shortcut menu at design time. Its entries are the Left-pane children, and it
' carries Popup and Closed scripts that run when the menu opens and closes. Unlike
' ContextCommandMenuItem, it derives directly from RibbonItem2, so it has no title, icon or check
' state of its own.
Imports System.ComponentModel
Imports System.Windows.Forms.Design
Imports System.Drawing.Design

<CodeCategory("ContextMenu")> _
Friend Class ContextMenu2

    Inherits RibbonItem2


#Region "属性"
    ''' <summary>
    ''' Like the other Items properties, this reads Children(RibbonPaneEnum.Left) on each access and
    ''' drops any assigned value.
    ''' </summary>
    <Category("属性"), DisplayName("菜单项目"), PropertyOrder(100), Editor(GetType(RibbonItemCollectionEditor), GetType(UITypeEditor))> _
    Public Property Items As Hashtable
        Get
            Return Children(RibbonPaneEnum.Left)
        End Get
        Set(ByVal value As Hashtable)
        End Set
    End Property
#End Region

#Region "事件"
    <Category("事件"), IsEventProperty(True), Description("打开快捷菜单的时候执行。"), HelpID("1329"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), PropertyOrder(2)> _
    Public Property Popup As EventString


    ''' <summary>
    ''' The script is kept in _Closed.
    ''' </summary>
    <Category("事件"), IsEventProperty(True), Description("关闭快捷菜单的时候执行。"), HelpID("1330"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), PropertyOrder(3)> _
    Public Property Closed As EventString
        Get
            Return _Closed
        End Get
        Set(ByVal value As EventString)
            _Closed = value
        End Set
    End Property

#End Region

#Region " Private "

    Private mPopup As EventString
    ''' <summary>
    ''' Closed is written out by hand because an auto-property named Closed would generate a backing
    ''' field called _Closed, colliding with this one.
    ''' </summary>
    Private _Closed As EventString

#End Region

End Class
