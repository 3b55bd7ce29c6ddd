Option Compare Text
Imports System.Xml.XPath
Imports C1.Win.C1Command

Partial Friend Class frmNewFile

    Private mValue As String
    Private Const Prefix As String = "管理项目"

    ''' <summary>
    ''' No Handles clause, so this runs only when attached with AddHandler.
    ''' </summary>
    Private Sub lstTemplates_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        GetDescription()
    End Sub

End Class
