Namespace WinForm
    Partial Class RecordGrid
        Inherits Control

        Private _BaseGrid As GridControl
    End Class
End Namespace
