Namespace Torritix.Services.Core

    ''' <summary>The program's configuration as the services see it.</summary>
    Public Interface IConfiguration
        ReadOnly Property IsTestMode As Boolean
    End Interface

End Namespace

Namespace Torritix.Services.Core.Repositories

    ''' <summary>The database connection the repositories of the services use.</summary>
    Public Interface IDBConnection
        ReadOnly Property ConnectionString As String
    End Interface

End Namespace
