' Editor form holding ribbon settings plus a Shared instance field.
Partial Friend Class RibbonTemplateEditor
    Inherits System.Windows.Forms.Form

    Friend _ribbonSettings As RibbonSettings
    Friend Shared _instance As RibbonTemplateEditor

End Class
