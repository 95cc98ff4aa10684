Option Strict On
Option Explicit On

Namespace My

    'The program's settings (app.config): where the licence server and the web endpoints are.
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        'Base address of the web endpoints (update check, start-up messages, usage report, global
        'licences), ending with "/".
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:8642/")>
        Public ReadOnly Property WebBaseAddress() As String
            Get
                Return CType(Me("WebBaseAddress"), String)
            End Get
        End Property

        'Host of the network licence server.
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("127.0.0.1")>
        Public ReadOnly Property LicenseServerHost() As String
            Get
                Return CType(Me("LicenseServerHost"), String)
            End Get
        End Property

        'Port of the network licence server.
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("11000")>
        Public ReadOnly Property LicenseServerPort() As Integer
            Get
                Return CType(Me("LicenseServerPort"), Integer)
            End Get
        End Property
    End Class
End Namespace

Namespace My

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>
    Friend Module MySettingsProperty

        Friend ReadOnly Property Settings() As Global.FrameAnalysis.My.MySettings
            Get
                Return Global.FrameAnalysis.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
