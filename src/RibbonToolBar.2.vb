' Declares a ribbon toolbar that takes all its behaviour from RibbonItemContainer.
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms
<CodeCategoryAttribute("RibbonToolBar"), HelpIDAttribute("1126")> _
Friend Class RibbonToolBar
    Inherits RibbonItemContainer

End Class
