' Stand-in for the outside COM library ADODB. It holds only what the program uses: Connection,
' which is a field type only (src/DataStructureObjects.vb). Mono has no COM.

Namespace ADODB

    Public Class Connection
    End Class

End Namespace
