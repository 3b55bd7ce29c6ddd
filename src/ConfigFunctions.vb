''' <summary>
''' Public module that declares no members.
''' </summary>
Public Module ConfigFunctions
End Module
