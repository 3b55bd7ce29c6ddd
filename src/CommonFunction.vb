Option Compare Text
Imports System.Collections.Generic

Public Module CommonFunction


    ''' <summary>
    ''' ReadOnly: assignable only in its declaration or the module's constructor.
    ''' </summary>
    Public ReadOnly SystemTableNames As List(Of String)


    Public ReadOnly SystemColumnNames As List(Of String)

End Module
