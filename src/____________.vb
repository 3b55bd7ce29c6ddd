' Pairs a dictionary of Port objects keyed by name with private Cdecl declarations that use ANSI
' strings and call into two native libraries.
Option Compare Text
Imports System.Text
Imports System.Runtime.InteropServices


Public Class MyPortCollections
    Inherits Dictionary(Of String, Port)

    ''' <summary>
    ''' 获取所有端口号
    ''' </summary>
    Public ReadOnly Property PortNames() As List(Of String)
        Get
            ' Builds a new list from the keys in the dictionary's order, so changing the list
            ' leaves the collection untouched; an empty collection gives an empty list. Keys
            ' compare case-sensitively by default, even with Option Compare Text.
            Dim list As New List(Of String)
            For Each key As String In Keys
                list.Add(key)
            Next
            Return list
        End Get
    End Property

End Class


Friend Class GridNativeMethods
    Private Shared cachedText As String

#Region "通讯窗口"
    ''' <summary>
    ''' StringBuilder output arguments need enough capacity before the call, because the native code
    ''' writes into that space.
    ''' </summary>
    <DllImport("Interop.ADOSC.dll", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)> _
    Private Shared Function FindPort_2(ByVal Timeout As Integer, ByVal BaudRate As Integer, ByVal CondID As Integer, ByVal PName As StringBuilder) As Integer
    End Function
#End Region

#Region "加密解密函数"
    <DllImport("Interop.ADOSC.dll", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)> _
    Private Shared Function EncString(ByVal str As String, ByVal OutStr As StringBuilder, ByVal ySN As String) As Integer
    End Function
    <DllImport("Interop.ADOSC.dll", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)> _
    Private Shared Function GetID(ByRef ComType As Integer, ByRef ComVal As Integer, ByVal LocName As String) As Integer
    End Function
    ''' <summary>
    ''' buf is the first element of a byte array, which must hold at least Len bytes from that
    ''' element onward.
    ''' </summary>
    <DllImport("Interop.ADOSC.dll", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)> _
    Private Shared Function YRead(ByRef buf As Byte, ByVal Addr As Short, ByVal Len As Short, ByVal UserName As String, ByVal Password As String, ByVal LocName As String) As Integer
    End Function
#End Region


#Region "保护文件相关的函数"
    ''' <summary>
    ''' 写保护口令
    ''' </summary>
    <DllImport("Evvivia.Grid.dll", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)> _
    Private Shared Function SetWritePassword(ByVal NewUser As String, ByVal NewPas As String, ByVal UserName As String, ByVal Password As String, ByVal FileName As String) As Integer
    End Function

    ''' <summary>
    ''' 读保护口令
    ''' </summary>
    <DllImport("Evvivia.Grid.dll", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)> _
    Private Shared Function SetReadPassword(ByVal readpas As String, ByVal noreadpas As String, ByVal UserName As String, ByVal Password As String, ByVal FileName As String) As Integer
    End Function
#End Region


End Class
