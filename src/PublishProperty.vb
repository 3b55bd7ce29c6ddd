''' <summary>
''' 发布设置
''' </summary>
Friend Class PublishProperty
End Class
