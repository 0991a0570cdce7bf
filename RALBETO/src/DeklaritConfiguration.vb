Imports Deklarit

Public Class DeklaritConfiguration
    Implements Deklarit.Configuration.IDeklaritConfiguration

    ''' <summary>
    ''' Starts as a DefaultConfigurationProvider, so ConnectionString can be read before any
    ''' provider is assigned. The setter replaces it outright, and assigning Nothing makes the next
    ''' ConnectionString read throw a NullReferenceException.
    ''' </summary>
    Private m_ConfigurationProvider As Deklarit.Configuration.IConfigurationProvider = New DefaultConfigurationProvider()

    Public Property ConfigurationProvider() As Deklarit.Configuration.IConfigurationProvider Implements Deklarit.Configuration.IDeklaritConfiguration.ConfigurationProvider
        Get
            Return m_ConfigurationProvider
        End Get
        Set(ByVal Value As Deklarit.Configuration.IConfigurationProvider)
            m_ConfigurationProvider = Value

        End Set
    End Property
    Public ReadOnly Property ConnectionString() As String Implements Deklarit.Configuration.IDeklaritConfiguration.ConnectionString
        Get
            ' Not cached: the current provider is asked on every read, so a provider swapped
            ' through the setter affects the next connection.
            Return m_ConfigurationProvider.ConnectionString
        End Get
    End Property
    Public ReadOnly Property DatabaseEngineType() As Deklarit.Configuration.DatabaseEngineType Implements Deklarit.Configuration.IDeklaritConfiguration.DatabaseEngineType

        Get
            ' Fixed to SQL Server whatever the provider says, which matches the SqlServerHandler
            ' used by GetConnection.
            Return Deklarit.Configuration.DatabaseEngineType.MicrosoftSqlServer
        End Get
    End Property

    Public Function GetConnection() As IDbConnection Implements Deklarit.Configuration.IDeklaritConfiguration.GetConnection
        Dim handler As Deklarit.Data.IDbmsHandler
        ' A new handler is made per call, and the connection is built from the connection string
        ' as it stands right now. Nothing here keeps a reference to the returned connection.
        handler = New Deklarit.Data.SqlServerHandler
        Return handler.NewConnection(ConnectionString)
    End Function


End Class
