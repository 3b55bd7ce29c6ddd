' Stand-in for the outside fingerprint reader ActiveX control AxZKFPEngXControl (a device). It
' holds only what the program uses: the control type, declared as a field (src/frmGetFinger.Designer.vb,
' src/FOXFinger.vb) with no member or event used. It is a plain control that lets the program run,
' nothing more: it talks to no device and never reports a finger.

Namespace AxZKFPEngXControl

    Public Class AxZKFPEngX
        Inherits Control
    End Class

End Namespace
