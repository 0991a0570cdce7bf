' Stand-in for the Deklarit runtime's database handler (the runtime is served by no registry).
' SQLite, through Mono.Data.Sqlite, stands in for SQL Server: the handler opens SQLite connections.
Imports Mono.Data.Sqlite

Namespace Deklarit.Data

    Public Interface IDbmsHandler
        Function NewConnection(connectionString As String) As IDbConnection
    End Interface

    Public Class SqlServerHandler
        Implements IDbmsHandler

        ''' <summary>A new, closed SQLite connection for the configured connection string.</summary>
        Public Function NewConnection(connectionString As String) As IDbConnection Implements IDbmsHandler.NewConnection
            Return New SqliteConnection(connectionString)
        End Function
    End Class

End Namespace
