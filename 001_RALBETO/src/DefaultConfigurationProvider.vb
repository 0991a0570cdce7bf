Public Class DefaultConfigurationProvider
    Implements Deklarit.Configuration.IConfigurationProvider

    Private m_ConnectionString As String

    Public Sub SetConnectionString(ByVal sConnStr As String)
        m_ConnectionString = sConnStr

    End Sub


    Public ReadOnly Property ConnectionString() As String Implements Deklarit.Configuration.IConfigurationProvider.ConnectionString
        Get
            ' Read on every access from AppConfig.Config.Instance.SQLConnection rather than kept
            ' in this object.
            Return AppConfig.Config.Instance.SQLConnection

        End Get
    End Property
End Class
