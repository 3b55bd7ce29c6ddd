' Presents a ribbon's tab collection to the property grid: Tabs reads the Left pane of the owner's
' ribbon row, while ContextMenuContainer reads the Right pane of the same row.
Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.Windows.Forms.Design
Public Class RibbonHost

#Region "属性"

    ''' <summary>
    ''' 功能区设计中的功能区，各功能区是它的下级项目
    ''' </summary>
    Friend Owner As Ribbon


    <Category("属性"), DisplayName("功能区"), PropertyOrder(5), Editor(GetType(RibbonItemCollectionEditor), GetType(UITypeEditor))> _
    Public Property Tabs As Hashtable
        Get
            ' Throws NullReferenceException if Owner has not been set; assigned values are
            ' ignored.
            Return Owner.Items(Owner.RibbonRow, RibbonPaneEnum.Left)
        End Get
        Set(ByVal value As Hashtable)
        End Set
    End Property


#End Region

End Class
