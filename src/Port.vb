Option Compare Text

''' <summary>
''' A SerialPort subclass that keeps its own Encoding in _encoding.
''' </summary>
Public Class Port
    Inherits System.IO.Ports.SerialPort

#Region "变量"

    Private _encoding As System.Text.Encoding

#End Region

End Class
