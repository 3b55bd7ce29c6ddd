Imports System.Collections.Generic
Imports ADOX


#Region "列枚举"

Partial Friend Class ADOXColumnEnumerator
  Implements System.Collections.Generic.IEnumerator(Of ADOXColumn)

End Class
#End Region

#Region "表枚举"

Partial Friend Class ADOXTableEnumerator
  Implements System.Collections.Generic.IEnumerator(Of ADOXDataTable)

End Class

#End Region
