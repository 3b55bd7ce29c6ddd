Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.Windows.Forms.Design
''' <summary>
''' Public root of the ribbon designer. The setter below discards its value, so assigning Tabs
''' changes nothing in this object.
''' </summary>
Public Class RibbonHost

#Region "属性"


    <Category("属性"), DisplayName("功能区"), PropertyOrder(5), Editor(GetType(RibbonItemCollectionEditor), GetType(UITypeEditor))> _
    Public WriteOnly Property Tabs As Hashtable

        Set(ByVal value As Hashtable)
        End Set
    End Property


#End Region

End Class
