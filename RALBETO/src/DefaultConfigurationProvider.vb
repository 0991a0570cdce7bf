Public Class DefaultConfigurationProvider
    Implements Deklarit.Configuration.IConfigurationProvider

    Private m_ConnectionString As String

    Public Sub SetConnectionString(ByVal sConnStr As String)
        m_ConnectionString = sConnStr

    End Sub


    Public ReadOnly Property ConnectionString() As String Implements Deklarit.Configuration.IConfigurationProvider.ConnectionString
        Get
            ' Uses the value given to SetConnectionString when one was set; otherwise read on
            ' every access from AppConfig.Config.Instance.SQLConnection.
            If Not String.IsNullOrEmpty(m_ConnectionString) Then Return m_ConnectionString
            Return AppConfig.Config.Instance.SQLConnection

        End Get
    End Property
End Class
