Public Class Configuration

    ''' <summary>
    ''' Every shared member below delegates to this one object. Because it is a public shared field,
    ''' assigning another IDeklaritConfiguration redirects them all for the whole process.
    ''' </summary>
    Public Shared Instance As Deklarit.Configuration.IDeklaritConfiguration = New DeklaritConfiguration

    Public Shared Property ConfigurationProvider() As Deklarit.Configuration.IConfigurationProvider
        Get
            Return Instance.ConfigurationProvider
        End Get
        Set(ByVal Value As Deklarit.Configuration.IConfigurationProvider)
            ' Changes the provider on Instance, so later reads of ConnectionString, including the
            ' one ConfigDataReader uses to build its DataStore, come from the new provider.
            Instance.ConfigurationProvider = Value
        End Set
    End Property


    Public Shared ReadOnly Property ConnectionString() As String
        Get
            Return Instance.ConnectionString
        End Get
    End Property

    Public Shared ReadOnly Property DatabaseEngineType() As Deklarit.Configuration.DatabaseEngineType
        Get
            Return Instance.DatabaseEngineType
        End Get
    End Property

    Public Shared Function GetConnection() As IDbConnection
        Return Instance.GetConnection()
    End Function

End Class
