Option Compare Text
Imports System.ComponentModel

''' <summary>
''' Holds no values itself: each setter writes straight through to Table, which must already be
''' assigned, and there are no getters to read a value back.
''' </summary>
Public Class DockSetting
    Dim Table As DataTable

    Public WriteOnly Property RightDockOrder() As String
        Set(ByVal value As String)
            Table.RightDockOrder = value
        End Set
    End Property

    Public WriteOnly Property BottomDockOrder() As String
        Set(ByVal value As String)
            Table.BottomDockOrder = value
        End Set
    End Property

    <DefaultValue("")>
    Public WriteOnly Property LeftDockOrder() As String
        Set(ByVal value As String)
            Table.LeftDockOrder = value
        End Set
    End Property

    <DefaultValue(0)>
    Public WriteOnly Property RightDockSize() As Integer
        Set(ByVal value As Integer)
            Table.RightDockSize = value
        End Set
    End Property

    <DefaultValue(0)>
    Public WriteOnly Property BottomDockSize() As Integer
        Set(ByVal value As Integer)
            Table.BottomDockSize = value
        End Set
    End Property

    ''' <summary>
    ''' DefaultValue is designer metadata only; it never assigns 200 to the table.
    ''' </summary>
    <DefaultValue(200)>
    Public WriteOnly Property LeftDockSize() As Integer
        Set(ByVal value As Integer)
            Table.LeftDockSize = value
        End Set
    End Property
End Class
