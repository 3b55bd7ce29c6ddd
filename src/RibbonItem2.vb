' Holds one ribbon item's settings row and name: Load keeps the row and has Ribbon.ReadSheet read
' the item's settings from it, and Children asks Ribbon.Items for the items under a given pane of
' that same row.
Option Compare Text

Friend Class RibbonItem2

#Region "成员变量"

    Private _dataRow As System.Data.DataRow
    Private _name As String

#End Region

    ''' <summary>
    ''' 保存此项目设置的功能区行
    ''' </summary>
    Friend ReadOnly Property DataRow() As System.Data.DataRow
        Get
            Return _dataRow
        End Get
    End Property

    ''' <summary>
    ''' 从功能区的行读入此项目的设置
    ''' </summary>
    Friend Sub Load(ByVal row As System.Data.DataRow)
        ' Stored first, so DataRow already returns the new row while Ribbon.ReadSheet runs.
        _dataRow = row
        Ribbon.ReadSheet(Me, row)
    End Sub

    ''' <summary>
    ''' 位于此项目指定面板的下级项目，按名称
    ''' </summary>
    Friend Function Children(ByVal pane As RibbonPaneEnum) As Hashtable
        ' Before Load this passes Nothing as the row.
        Return Ribbon.Items(_dataRow, pane)
    End Function

    ''' <summary>
    ''' 获取或设置名称
    ''' </summary>
    <System.ComponentModel.DisplayName("名称"), System.ComponentModel.Category("属性"), OnlyForDesigner(True), PropertyOrder(1)> _
    Public Property Name() As String
        Get
            Return _name
        End Get
        Set(ByVal value As String)
            _name = value
        End Set
    End Property

End Class
