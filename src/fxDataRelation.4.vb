''' <summary>
''' 带RelationPath属性的Relation
''' </summary>
''' <remarks></remarks>
Partial Friend Class fxDataRelation
    Inherits DataRelation

    '已经在旧版本发布的程序采用此名称，所以不能改
    Public WriteOnly Property RelationPath() As RelationPathEnum
        Set(ByVal Value As RelationPathEnum)
            ' Write-only property: the value is just stored, so code can read it only through this
            ' backing field.
            _relationPath = Value
        End Set
    End Property


End Class
