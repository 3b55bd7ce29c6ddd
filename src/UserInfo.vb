Option Compare Text

''' <summary>
''' 登录用户
''' </summary>
Public Class UserInfo
End Class

''' <summary>
''' 用户组
''' </summary>
Public Class UserInfos
    Inherits List(Of UserInfo)
End Class

''' <summary>
''' Instance：GlobalProperties.Users 返回的用户组
''' </summary>
Friend Class OOl0OO111
    Friend Shared ReadOnly Instance As New UserInfos
End Class
