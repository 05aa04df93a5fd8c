' Exposes application settings through the service layer's configuration and connection
' interfaces: the connection string comes from the generated settings default, and test mode comes
' from the shared application configuration.
Imports Torritix.Services.Core
Imports Torritix.Services.Core.Repositories

Public Class AppConfigWrapper
    Implements IConfiguration
    Implements IDBConnection

    Public ReadOnly Property ConnectionString As String Implements IDBConnection.ConnectionString
        Get
            Return My.MySettings.Default.TorriTix_ClinicConnectionString
        End Get
    End Property

    Public ReadOnly Property IsTestMode As Boolean Implements IConfiguration.IsTestMode
        Get
            Return Torritix.AppConfig.Settings.TestMode
        End Get
    End Property
End Class
