Option Compare Text

''' <summary>
''' Keeps a backing DataRow and a name string as private state.
''' </summary>
Friend Class RibbonItem2

#Region "成员变量"

    Private _dataRow As System.Data.DataRow
    Private _name As String

#End Region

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
