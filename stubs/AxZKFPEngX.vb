' Stand-in for the outside fingerprint reader ActiveX control AxZKFPEngXControl (a device). It
' holds only what the program uses: the control type (src/frmGetFinger.Designer.vb, src/FOXFinger.vb)
' and the capture members frmGetFinger calls. It talks to no device: the engine starts, a capture
' begins and waits, and no finger is ever reported, so OnCapture is never raised.

Namespace AxZKFPEngXControl

    Public Class AxZKFPEngX
        Inherits Control

        ''' <summary>Raised when the reader has read a finger; this stand-in never raises it.</summary>
        Public Event OnCapture(ByVal sender As Object, ByVal e As IZKFPEngXEvents_OnCaptureEvent)

        ''' <summary>Starts the engine: 0 when the reader is ready.</summary>
        Public Function InitEngine() As Integer
            Return 0
        End Function

        ''' <summary>Waits for a finger; none comes.</summary>
        Public Sub BeginCapture()
        End Sub

        ''' <summary>Stops waiting for a finger.</summary>
        Public Sub CancelCapture()
        End Sub

        ''' <summary>The template of the last finger read; Nothing, since none is ever read.</summary>
        Public Function GetTemplateAsString() As String
            Return Nothing
        End Function
    End Class

    ''' <summary>Arguments of OnCapture: whether the finger read gave a usable template.</summary>
    Public Class IZKFPEngXEvents_OnCaptureEvent
        Public actionResult As Boolean
    End Class

End Namespace
