Option Strict On

Imports Evvivia.Interface

Partial Friend Class ADOXColumnEnumerator

    Implements IEnumerator(Of ADOXColumn)


End Class
