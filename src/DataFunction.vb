' Exposes two read-only Friend properties that query HardWare2 again on every read:
' GetDataTableInfo returns HardwareID and GetTableInfo returns the result of GetRegisterCode.
' Because this is a module, these properties can be called from anywhere in the assembly without
' an instance.
Option Compare Text
Imports MSScriptControl

Module DataFunction


    Private _Script As ScriptControl

    Friend ReadOnly Property GetDataTableInfo() As String
        Get
            Dim s As String
            s = HardWare2.HardwareID
            Return s

        End Get
    End Property
    Friend ReadOnly Property GetTableInfo() As String
        Get

            Return HardWare2.GetRegisterCode()

        End Get
    End Property


End Module
