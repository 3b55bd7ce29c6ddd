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

    ''' <summary>
    ''' 在 lblDescription 中列出所选模板（项目文件）所含的表
    ''' </summary>
    Private Sub GetDescription()
        lblDescription.Text = ""
        If lstTemplates.SelectedIndex < 0 Then Return
        Dim ds As New DataSet
        ds.ReadXmlSchema(CStr(lstTemplates.SelectedItem))
        lblDescription.Text = String.Join("、", (From t As System.Data.DataTable In ds.Tables Select t.TableName).ToArray)
    End Sub

End Class
