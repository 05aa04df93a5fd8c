Namespace My

    Partial Friend NotInheritable Class MySettings

        ''' <summary>
        ''' The binaries database (documents, media); 001 replaces it at start with the configured
        ''' server.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("Data Source=127.0.0.1,14330;Initial Catalog=TorriTix Binaries;User ID=torritix;Password=torritix;Encrypt=false"),
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.ConnectionString)>
        Public ReadOnly Property TorriTix_BinariesConnectionString() As String
            Get
                Return CType(Me("TorriTix_BinariesConnectionString"), String)
            End Get
        End Property

    End Class
End Namespace
