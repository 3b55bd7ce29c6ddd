' A write-only settings object that passes each dock order string and dock size straight into
' matching fields of its Table object and keeps no state of its own. Table must already refer to
' an object before any setter runs.
Option Compare Text
Imports System.ComponentModel

Public Class DockSetting
    Dim Table As DataTable

    Public WriteOnly Property RightDockOrder() As String
        Set(ByVal value As String)
            Table._frdRightDockOrder = value
        End Set
    End Property

    Public WriteOnly Property BottomDockOrder() As String
        Set(ByVal value As String)
            Table._frdBottomDockOrder = value
        End Set
    End Property

    ''' <summary>
    ''' DefaultValue here and below is designer and serializer metadata only and does not initialise
    ''' anything, so a left size of 200 is never applied by this class itself.
    ''' </summary>
    <DefaultValue("")>
    Public WriteOnly Property LeftDockOrder() As String
        Set(ByVal value As String)
            Table._frdLeftDockOrder = value
        End Set
    End Property

    <DefaultValue(0)>
    Public WriteOnly Property RightDockSize() As Integer
        Set(ByVal value As Integer)
            Table._frdRightDockSize = value
        End Set
    End Property

    <DefaultValue(0)>
    Public WriteOnly Property BottomDockSize() As Integer
        Set(ByVal value As Integer)
            Table._frdBottomDockSize = value
        End Set
    End Property

    <DefaultValue(200)>
    Public WriteOnly Property LeftDockSize() As Integer
        Set(ByVal value As Integer)
            Table._frdLeftDockSize = value
        End Set
    End Property
End Class
