' Stand-in for the Deklarit runtime's configuration types (the runtime is served by no registry):
' only the members that RALBETO implements and reads.
Namespace Deklarit.Configuration

    Public Interface IConfigurationProvider
        ReadOnly Property ConnectionString As String
    End Interface

    Public Interface IDeklaritConfiguration
        Property ConfigurationProvider As IConfigurationProvider
        ReadOnly Property ConnectionString As String
        ReadOnly Property DatabaseEngineType As DatabaseEngineType
        Function GetConnection() As IDbConnection
    End Interface

    Public Enum DatabaseEngineType
        MicrosoftSqlServer
    End Enum

End Namespace
