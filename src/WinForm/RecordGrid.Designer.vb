Namespace WinForm
    Partial Class RecordGrid
        Inherits Control

        Private _BaseGrid As Evvivia.RecordGrid
    End Class
End Namespace
