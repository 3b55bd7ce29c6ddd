''' <summary>
''' This is the code half of the form; its controls, zk included, are declared in the designer file.
''' </summary>
Public Class frmGetFinger

End Class
