Public Class LogTypeDataReader
    Implements IDisposable

    Private m_Disposed As Boolean
    Private dsDefault As Deklarit.Data.DataStore
    Private connDefault As Deklarit.Data.ReadWriteConnection
    Private cmLogTypeSelect5 As Deklarit.Data.ReadWriteCommand
    Private LogTypeSelect5 As IDataReader

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Closes any earlier reader and connection, then builds a new DataStore from the configured
    ''' connection string on each Open call and clears the disposed flag, so a later Dispose closes
    ''' this newest reader and connection.
    ''' </summary>
    Private Sub init_reader()
        Dispose()
        LogTypeSelect5 = Nothing
        connDefault = Nothing
        dsDefault = Nothing
        Initialize()
        dsDefault = New Deklarit.Data.DataStore(New Deklarit.Data.SqlServerHandler, Configuration.ConnectionString)
        m_Disposed = False
    End Sub

    Public Function Open() As IDataReader
        init_reader()
        connDefault = dsDefault.GetReadWriteConnection()
        cmLogTypeSelect5 = connDefault.GetCommand(("SELECT [fldLogTypeID], [fldLogTypeDescription], [fldLogTypeActive] FROM [LogType] ORDER BY [fldLogTypeID] "), False)
        ' CommandBehavior.CloseConnection makes closing the returned reader close the connection
        ' too, so a caller that only closes the reader still releases it.
        LogTypeSelect5 = cmLogTypeSelect5.ExecuteReader(CommandBehavior.CloseConnection)
        Return LogTypeSelect5
    End Function

    Public Function OpenByfldLogTypeID(ByVal fldLogTypeID As Integer) As IDataReader
        init_reader()
        connDefault = dsDefault.GetReadWriteConnection()
        cmLogTypeSelect5 = connDefault.GetCommand(("SELECT [fldLogTypeID], [fldLogTypeDescription], [fldLogTypeActive] FROM [LogType] WHERE [fldLogTypeID] = @fldLogTypeID ORDER BY [fldLogTypeID] "), False)
        ' The parameter is added only when the command has none, and SetParameter(0, ...) relies
        ' on it being at index 0.
        If cmLogTypeSelect5.IDbCommand.Parameters.Count = 0 Then
            cmLogTypeSelect5.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@fldLogTypeID", SqlDbType.Int))
        End If
        cmLogTypeSelect5.SetParameter(0, fldLogTypeID)
        LogTypeSelect5 = cmLogTypeSelect5.ExecuteReader(CommandBehavior.CloseConnection)
        Return LogTypeSelect5
    End Function

    ''' <summary>
    ''' Closes in a fixed order (reader, connection, then the DataStore through Cleanup), with each
    ''' step in a Finally so a failure in one still runs the next; the flag makes a second call do
    ''' nothing.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        If Not m_Disposed Then
            m_Disposed = True
            Try
                If LogTypeSelect5 IsNot Nothing Then LogTypeSelect5.Close()
            Finally
                Try
                    If connDefault IsNot Nothing Then connDefault.Close()
                Finally
                    Cleanup()
                End Try
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Same as Dispose, so Close and Dispose may both be called safely.
    ''' </summary>
    Public Sub Close()
        Dispose()
    End Sub

    Protected Sub Cleanup()
        If dsDefault IsNot Nothing Then dsDefault.Dispose()
    End Sub

    Private Sub Initialize()
        m_Disposed = False
    End Sub
End Class
