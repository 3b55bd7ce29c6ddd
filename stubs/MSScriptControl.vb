' Stand-in for the outside COM library MSScriptControl. It holds only what the program uses:
' ScriptControl, which is a field type only (src/DataFunction.vb, src/Table.vb). Mono has no COM.

Namespace MSScriptControl

    Public Class ScriptControl
    End Class

End Namespace
