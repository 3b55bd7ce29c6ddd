Option Compare Text
Module OtherFunction


    ''' <summary>
    ''' cbSize must hold the structure size, 8 bytes, before GetLastInputInfo is called.
    ''' </summary>
    Friend Structure LASTINPUTINFO
        Public cbSize As Int32
        Public dwTime As Int32
    End Structure

    '使target窗体处于最前端
    Public Declare Function SetForegroundWindow Lib "user32" (ByVal hwnd As IntPtr) As Integer

    Public Declare Function GetLastInputInfo Lib "user32.dll" (ByRef plii As LASTINPUTINFO) As Integer


End Module
