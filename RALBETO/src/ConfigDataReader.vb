Option Strict On



Imports Deklarit
Imports Deklarit.Data

''' <summary>
''' Opens forward-only readers over the Config table. Each Open builds a fresh DataStore, connection
''' and command, and Dispose or Close releases the reader, the connection and the store, in that
''' order.
''' </summary>
Public Class ConfigDataReader
Implements IDisposable

#Region "Constructor/Initializer"

Public Sub New()
    MyBase.New()

End Sub
    Private Sub init_reader()
        If dsDefault IsNot Nothing Then Dispose()
        Initialize()
        ' Uses the shared RALBETO.Configuration.ConnectionString at the moment of opening, so a
        ' provider change made between opens is picked up.
        dsDefault = New DataStore(New SqlServerHandler(), RALBETO.Configuration.ConnectionString)
        m_Disposed = False
    End Sub

#End Region 'Constructor/Initializer
#Region "ReadData"

    ''' <summary>
    ''' Each open overwrites the store, connection, command and reader fields, so Dispose releases
    ''' only what the most recent open created.
    ''' </summary>
    Public Overloads Function Open() As IDataReader
        init_reader()

        connDefault = dsDefault.GetReadWriteConnection()
        cmConfigSelect5 = connDefault.GetCommand("SELECT [fldConfigKey], [fldConfigValue] " & "FROM [Config] " & "ORDER BY [fldConfigKey] ", False)
        ' With CloseConnection, closing the returned reader also closes its connection. Rows
        ' arrive sorted by key.
        ConfigSelect5 = cmConfigSelect5.ExecuteReader(CommandBehavior.CloseConnection)
        Return ConfigSelect5

    End Function
    Public Overloads Function OpenByfldConfigKey(ByVal fldConfigKey As String) As IDataReader
        init_reader()

        connDefault = dsDefault.GetReadWriteConnection()
        cmConfigSelect5 = connDefault.GetCommand("SELECT [fldConfigKey], [fldConfigValue] " & "FROM [Config] " & "WHERE [fldConfigKey] = @fldConfigKey " & "ORDER BY [fldConfigKey] ", False)

        ' The parameter is added only when the command has none, so a command that already carries
        ' one does not get a second. SetParameter(0, ...) relies on it being at index 0.
        If cmConfigSelect5.IDbCommand.Parameters.Count = 0 Then
                        ' VarChar of length 50 matches the 50-character limit on the key column in
                        ' ConfigDataSet.
                        cmConfigSelect5.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@fldConfigKey", SqlDbType.VarChar, 50))

        End If
        cmConfigSelect5.SetParameter(0, fldConfigKey)

        ConfigSelect5 = cmConfigSelect5.ExecuteReader(CommandBehavior.CloseConnection)
        Return ConfigSelect5

    End Function

#End Region 'ReadData
#Region "Dispose/Close/Finalize/Cleanup"

    Public Sub Dispose() Implements IDisposable.Dispose

        ' A second Dispose or Close does nothing until the next open calls init_reader, which
        ' clears the flag.
        If m_Disposed Then
            Return
        End If

        m_Disposed = True
        ' The nested Try/Finally blocks make sure the connection close and Cleanup still run even
        ' if closing the reader throws.
        Try
            If ConfigSelect5 IsNot Nothing Then ConfigSelect5.Close()
        Finally
            Try
                If connDefault IsNot Nothing Then connDefault.Close()

            Finally
                Cleanup()

            End Try
        End Try

    End Sub
    Public Sub Close()

        Dispose()

    End Sub
    Protected Sub Cleanup()

        If dsDefault IsNot Nothing Then dsDefault.Dispose()

    End Sub

#End Region 'Dispose/Close/Finalize/Cleanup
#Region "Initialize"

    Private Sub Initialize()
        m_Disposed = False

    End Sub

#End Region 'Initialize
#Region "Fields"

    'INDICATES THAT THE RESOURCES HAVE BEEN CLEANED UP.
    Private m_Disposed As Boolean
    'THE DATASTORE OBJECT.
    Private dsDefault As DataStore
    'THE CONNECTION OBJECT.
    Private connDefault As ReadWriteConnection
    'THE COMMAND OBJECT.
    Private cmConfigSelect5 As ReadWriteCommand
    'THE DATAREADER.
    Private ConfigSelect5 As IDataReader

#End Region 'Fields

End Class
