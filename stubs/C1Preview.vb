' Stand-in for the outside print-preview library C1.C1Preview. It holds only what the program uses:
' C1PrintDocument as an inheritable print document (base of RtfPrinter, field of PrintGrid), built
' on System.Drawing.Printing.PrintDocument, and RenderTable and LineDef, which PrintGrid uses only
' as field types.

Namespace C1.C1Preview

    ''' <summary>
    ''' 可继承的打印文档；打印由 PrintDocument 完成。
    ''' </summary>
    Public Class C1PrintDocument
        Inherits System.Drawing.Printing.PrintDocument
    End Class

    Public Class RenderTable
    End Class

    Public Class LineDef
    End Class

End Namespace
