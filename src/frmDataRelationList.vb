Option Compare Text

''' <summary>
''' Dialog for table relations; its buttons and list come from the designer partial.
''' </summary>
Friend Class frmDataRelationList


End Class
