Option Compare Text

Namespace My
    ''' <summary>
    ''' 程序设置（My.Settings）。
    ''' </summary>
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        ''' <summary>
        ''' Synchronized wraps the single instance so that access from several threads is
        ''' serialized. Default and My.Settings both return this wrapper.
        ''' </summary>
        Private Shared _defaultInstance As MySettings = CType(Synchronized(New MySettings), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return _defaultInstance
            End Get
        End Property

        ''' <summary>
        ''' 主页地址，主页按钮打开它；为空时不打开
        ''' </summary>
        <Global.System.Configuration.UserScopedSetting(), Global.System.Configuration.DefaultSettingValue("")> _
        Public Property HomePage() As String
            Get
                ' The value is read by setting name from the settings store. DefaultSettingValue
                ' supplies an empty string until a value is saved.
                Return CStr(Me("HomePage"))
            End Get
            Set(ByVal value As String)
                Me("HomePage") = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' HideModuleName lets the property be written as My.Settings without the module name.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleName()> _
    Friend Module MySettingsProperty
        Friend ReadOnly Property Settings() As MySettings
            Get
                Return MySettings.Default
            End Get
        End Property
    End Module
End Namespace
