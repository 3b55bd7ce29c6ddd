' Win32 imports for bringing a window to the front and for reading the time of the last user
' input, plus a helper that opens the configured home page.
Option Compare Text
Module OtherFunction


    ''' <summary>
    ''' cbSize must be set to the structure size, 8 bytes, before calling GetLastInputInfo; dwTime
    ''' receives the tick count of the last input.
    ''' </summary>
    Friend Structure LASTINPUTINFO
        Public cbSize As Int32
        Public dwTime As Int32
    End Structure

    '使target窗体处于最前端
    Public Declare Function SetForegroundWindow Lib "user32" (ByVal hwnd As IntPtr) As Integer

    Public Declare Function GetLastInputInfo Lib "user32.dll" (ByRef plii As LASTINPUTINFO) As Integer

    ''' <summary>
    ''' 用系统的默认程序（Unix上为xdg-open）打开 My.Settings.HomePage 中的主页地址；未设置地址时什么也不做
    ''' </summary>
    Friend Sub OpenHomePage()
        If String.IsNullOrEmpty(My.Settings.HomePage) Then Exit Sub
        If Environment.OSVersion.Platform = PlatformID.Unix Then
            ' On Unix the address is quoted and given to xdg-open without the shell; on other
            ' systems Process.Start lets the shell open it.
            Process.Start(New ProcessStartInfo("xdg-open", """" & My.Settings.HomePage & """") With {.UseShellExecute = False})
        Else
            Process.Start(My.Settings.HomePage)
        End If
    End Sub


End Module
