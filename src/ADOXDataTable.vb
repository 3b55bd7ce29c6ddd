''' <summary>
''' ADOX架构中的一个数据表
''' </summary>
Friend Class ADOXDataTable
End Class

''' <summary>
''' ADOX架构中的一个字段
''' </summary>
Friend Class ADOXColumn
End Class

''' <summary>
''' ADOX数据表的字段组，按位置访问（Count、Item）
''' </summary>
Friend Class ADOXColumns
    Inherits List(Of ADOXColumn)
End Class

''' <summary>
''' ADOX架构中的数据表组，按位置访问（Count、Item）
''' </summary>
Friend Class ADOXTables
    Inherits List(Of ADOXDataTable)
End Class
