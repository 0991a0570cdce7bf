Namespace AppConfig

    ''' <summary>
    ''' The running program's settings, read from the appSettings of its .config file.
    ''' </summary>
    Public Class Config

        Public Shared ReadOnly Instance As New Config()

        ''' <summary>The SQLConnection appSetting: the connection string of the database.</summary>
        Public ReadOnly Property SQLConnection() As String
            Get
                Return System.Configuration.ConfigurationManager.AppSettings("SQLConnection")
            End Get
        End Property

    End Class

End Namespace
