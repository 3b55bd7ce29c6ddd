' Turns a context command into a submenu. It keeps the inherited title, icon and check settings
' and exposes the Left-pane child collection as the submenu's entries. It adds Popup and Closed
' scripts that run as the submenu opens and closes, and it hides the inherited Click script.
Imports System.ComponentModel
Imports System.Windows.Forms.Design
Imports System.Drawing.Design

<CodeCategory("ContextCommandMenu")> _
Friend Class ContextCommandMenuItem

    Inherits ContextCommandItem


#Region "属性"
    ''' <summary>
    ''' Assigning Items does nothing: the setter drops its value, and the getter reads
    ''' Children(RibbonPaneEnum.Left) again on every access.
    ''' </summary>
    <Category("属性"), DisplayName("子菜单项目"), PropertyOrder(100), Editor(GetType(RibbonItemCollectionEditor), GetType(UITypeEditor))> _
    Public Property Items As Hashtable
        Get
            Return Children(RibbonPaneEnum.Left)
        End Get
        Set(ByVal value As Hashtable)
        End Set
    End Property
#End Region

#Region "事件"
    <Category("事件"), IsEventProperty(True), Description("展开菜单的时候执行。"), HelpID("1335"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), PropertyOrder(3)> _
    Public Property Popup As EventString


    <Category("事件"), IsEventProperty(True), Description("关闭菜单的时候执行。"), HelpID("1336"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), PropertyOrder(4)> _
    Public Property Closed As EventString


    ''' <summary>
    ''' Overloads with the inherited signature shadows ContextCommandItem.Click, and
    ''' Browsable(False) keeps it out of the grid. Assignments here are discarded, while the
    ''' inherited Click can still be reached through a ContextCommandItem reference.
    ''' </summary>
    <Browsable(False)> _
    Public WriteOnly Overloads Property Click As EventString
        Set(ByVal value As EventString)
        End Set
    End Property

#End Region

#Region " Private "

    Private mPopup As EventString
    Private mClosed As EventString

#End Region
End Class
