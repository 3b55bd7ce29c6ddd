Option Compare Text

Imports ADODB
Imports System.Runtime.CompilerServices
Imports System.Windows.Forms

#Region "ADOXEnumerator"
Partial Friend Class ADOXColumnEnumerator
    Implements IEnumerator(Of ADOXColumn)

End Class

Partial Friend Class ADOXTableEnumerator
    Implements IEnumerator(Of ADOXDataTable)

End Class
#End Region
