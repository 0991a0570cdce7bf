Imports Mono.Data.Sqlite

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' A fresh SQLite database built from RALBETO/schema.sql, installed as the data layer's
''' configuration provider, so every adapter and reader the test makes runs against it.
''' </summary>
Public NotInheritable Class TestDb
    Implements Deklarit.Configuration.IConfigurationProvider

    Public ReadOnly Path As String

    Private Sub New(path As String)
        Me.Path = path
    End Sub

    Public ReadOnly Property ConnectionString As String Implements Deklarit.Configuration.IConfigurationProvider.ConnectionString
        Get
            Return "Data Source=" & Path
        End Get
    End Property

    Public Shared Function Fresh() As TestDb
        Dim db As New TestDb(IO.Path.Combine(IO.Path.GetTempPath(), "ralbeto-test-" & Guid.NewGuid().ToString("N") & ".db"))
        Dim schema = IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "schema.sql"))
        db.Exec(schema)
        RALBETO.Configuration.ConfigurationProvider = db
        Return db
    End Function

    ''' <summary>Runs SQL with positional values bound to @p0, @p1, …; returns the first column of the first row.</summary>
    Public Function Exec(sql As String, ParamArray values() As Object) As Object
        Using conn As New SqliteConnection(ConnectionString)
            conn.Open()
            Using cmd = conn.CreateCommand()
                cmd.CommandText = sql
                For i = 0 To values.Length - 1
                    cmd.Parameters.AddWithValue("@p" & i, values(i))
                Next
                Return cmd.ExecuteScalar()
            End Using
        End Using
    End Function
End Class
