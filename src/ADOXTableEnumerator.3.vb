Option Strict On

Imports Evvivia.Interface

Partial Friend Class ADOXTableEnumerator

    Implements IEnumerator(Of ADOXDataTable)


End Class
