' Holds three string settings, readable only from inside the assembly, next to two entry points
' declared in the native Evvivia.IO.dll.
Option Compare Text
Imports System.Runtime.InteropServices
Imports Evvivia.IO
Imports Microsoft.VisualBasic
Imports System.Text

Friend Module HardWare2
    Dim _RegRootKey As String
    Dim _LastDateName As String '最后使用日期值名
    Dim _CountName As String

    ''' <summary>
    ''' StringBuilder is marshalled as a writable buffer, so the caller must give it a capacity of
    ''' at least EnStr_Len characters for the result to fit.
    ''' </summary>
    <DllImport("Evvivia.IO.dll")> Private Function MD5Encrypt(ByVal Str As String, ByVal EnStr As StringBuilder, ByVal EnStr_Len As Integer) As Integer
    End Function

    <DllImport("Evvivia.IO.dll")> Private Function GetDllVersion(ByVal Name As String) As Integer
    End Function

    Friend ReadOnly Property RegRootKey() As String
        Get
            Return _RegRootKey
        End Get
    End Property

    Friend ReadOnly Property LastDateName() As String
        Get
            Return _LastDateName
        End Get
    End Property

    Friend ReadOnly Property CountName() As String
        Get
            Return _CountName
        End Get
    End Property
End Module
