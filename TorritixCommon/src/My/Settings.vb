Namespace My

    ''' <summary>The library's own settings (app.config section TorritixCommon.My.MySettings, defaults below).</summary>
    <Global.System.Configuration.SettingsProvider(GetType(Global.System.Configuration.LocalFileSettingsProvider))>
    Public NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        ''' <summary>
        ''' Built once when the type initialises. The Synchronized wrapper lets this single shared
        ''' instance be read from several threads.
        ''' </summary>
        Private Shared ReadOnly defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default] As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        ''' <summary>Key text of the speed-login PIN encryption.</summary>
        <Global.System.Configuration.ApplicationScopedSetting(), Global.System.Configuration.DefaultSettingValue("TorriTix Speed Login 2011")>
        Public ReadOnly Property SpeedLoginKey As String
            Get
                ' The indexer returns the value from the config file, or the DefaultSettingValue
                ' above when none is set. Application-scoped settings are read-only at run time.
                Return CStr(Me("SpeedLoginKey"))
            End Get
        End Property

        ''' <summary>Key text of the clinic-name encryption.</summary>
        <Global.System.Configuration.ApplicationScopedSetting(), Global.System.Configuration.DefaultSettingValue("TorriTix Clinic Name 2011")>
        Public ReadOnly Property ClinicNameKey As String
            Get
                ' Changing this text changes the derived AES key, so clinic names encrypted
                ' earlier can no longer be read back with it.
                Return CStr(Me("ClinicNameKey"))
            End Get
        End Property

        ''' <summary>Where error reports are sent.</summary>
        <Global.System.Configuration.ApplicationScopedSetting(), Global.System.Configuration.DefaultSettingValue("http://127.0.0.1:14381/errorreports")>
        Public ReadOnly Property ErrorReportServiceUrl As String
            Get
                ' Read again for each report that Error.SendExceptionFeedback sends.
                Return CStr(Me("ErrorReportServiceUrl"))
            End Get
        End Property

    End Class

    Friend Module MySettingsProperty
        Friend ReadOnly Property Settings As MySettings
            Get
                ' Lets library code write My.Settings for the shared default instance.
                Return MySettings.Default
            End Get
        End Property
    End Module

End Namespace
