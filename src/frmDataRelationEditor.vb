Option Compare Text
''' <summary>
''' Option Compare Text makes = and &lt;&gt; on strings here ignore case.
''' </summary>
Friend Class frmDataRelationEditor

    Private Row As System.Data.DataRow

End Class
