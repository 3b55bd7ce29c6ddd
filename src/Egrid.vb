' Declares platform-invoke entry points into the native Evvivia.Grid.dll, all using the cdecl
' calling convention and ANSI string marshaling, along with a module-level DevicePath field. Each
' function takes a key path string as its last argument and returns an Integer status, and any
' results come back through ByRef parameters. The module is Friend, so only this assembly can call
' these functions.
Imports System.Runtime.InteropServices
Imports System.Text

Friend Module Egrid
    ''' <summary>
    ''' keyPath is a StringBuilder so the native side can write a path into the caller's buffer,
    ''' which means the caller must set its capacity before the call.
    ''' </summary>
    <DllImport("Evvivia.Grid.dll", EntryPoint:="FindPort_2", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)> _
    Friend Function FindPort_2(ByVal start As Integer, ByVal inData As Integer, ByVal verifyData As Integer, ByVal keyPath As StringBuilder) As Integer
    End Function

    <DllImport("Evvivia.Grid.dll", EntryPoint:="GetID", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)> _
    Friend Function GetID(ByRef id1 As Integer, ByRef id2 As Integer, ByVal keyPath As String) As Integer
    End Function

    ''' <summary>
    ''' outData is passed ByRef, so the native code receives the address of a Byte. address and
    ''' length are Short, which limits them to 16-bit values.
    ''' </summary>
    <DllImport("Evvivia.Grid.dll", EntryPoint:="YRead", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)> _
    Friend Function YRead(ByRef outData As Byte, ByVal address As Short, ByVal length As Short, ByVal hKey As String, ByVal lKey As String, ByVal keyPath As String) As Integer
    End Function

    <DllImport("Evvivia.Grid.dll", EntryPoint:="YWrite", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)> _
    Friend Function YWrite(ByRef inData As Byte, ByVal address As Short, ByVal length As Short, ByVal hKey As String, ByVal lKey As String, ByVal keyPath As String) As Integer
    End Function

    <DllImport("Evvivia.Grid.dll", EntryPoint:="NT_GetIDVersion", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)> _
    Friend Function NT_GetIDVersion(ByRef version As Integer, ByVal keyPath As String) As Integer
    End Function

    ''' <summary>
    ''' inData is passed by value, and the native result is written back through outData.
    ''' </summary>
    <DllImport("Evvivia.Grid.dll", EntryPoint:="sWriteEx", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)> _
    Friend Function sWriteEx(ByVal inData As Integer, ByRef outData As Integer, ByVal keyPath As String) As Integer
    End Function

    <DllImport("Evvivia.Grid.dll", EntryPoint:="sWrite_2Ex", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)> _
    Friend Function sWrite_2Ex(ByVal inData As Integer, ByRef outData As Integer, ByVal keyPath As String) As Integer
    End Function

    Private DevicePath As String

End Module
