Imports System
Imports System.Data

Imports System.Data.SqlClient
Imports Deklarit.Data

''' <summary>
''' Opens a forward-only reader over the Group table. Call Open or OpenByGroupID first, then
''' Close or Dispose once reading is finished. Each open builds a new data store and connection,
''' and Dispose releases the reader, the connection and the store in that order.
''' </summary>
Public Class GroupDataReader
    Implements IDisposable

    ''' <summary>
    ''' Guards Dispose so that a second call does nothing. init_reader sets it back to False on
    ''' every open.
    ''' </summary>
    Private m_Disposed As Boolean

    Dim dsDefault As DataStore
    Dim connDefault As ReadWriteConnection
    Dim cmGroupSelect5 As ReadWriteCommand

    Dim GroupSelect5 As IDataReader

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Creates a new DataStore on a SqlServerHandler with the configured connection string, so
    ''' every open starts from its own store. Clearing the disposed flag lets the next Dispose
    ''' release that store.
    ''' </summary>
    Private Sub init_reader()
        Dispose()
        GroupSelect5 = Nothing
        connDefault = Nothing
        Initialize()
        dsDefault = New DataStore(New SqlServerHandler, Configuration.ConnectionString)
        m_Disposed = False
    End Sub

    Public Function Open() As IDataReader

        init_reader()

        connDefault = dsDefault.GetReadWriteConnection()
        cmGroupSelect5 = connDefault.GetCommand( _
            "SELECT [GroupID], [GroupName], [GroupActive] " & _
            "FROM [Group] " & _
            "ORDER BY [GroupID] ", False)

        ' CloseConnection makes closing the reader close the connection as well. Dispose still
        ' closes connDefault afterwards.
        GroupSelect5 = cmGroupSelect5.ExecuteReader(CommandBehavior.CloseConnection)
        Return GroupSelect5
    End Function


    Public Function OpenByGroupID(ByVal groupID As Integer) As IDataReader


        init_reader()

        connDefault = dsDefault.GetReadWriteConnection()
        cmGroupSelect5 = connDefault.GetCommand( _
            "SELECT [GroupID], [GroupName], [GroupActive] " & _
            "FROM [Group] " & _
            "WHERE [GroupID] = @GroupID " & _
            "ORDER BY [GroupID] ", False)


        ' Adds @GroupID only while the command has no parameters, so index 0 always exists for
        ' SetParameter.
        If cmGroupSelect5.IDbCommand.Parameters.Count = 0 Then cmGroupSelect5.IDbCommand.Parameters.Add(New SqlParameter("@GroupID", SqlDbType.Int))
        ' With groupID 7, the reader yields only rows whose GroupID equals 7, or no rows at
        ' all.
        cmGroupSelect5.SetParameter(0, groupID)


        GroupSelect5 = cmGroupSelect5.ExecuteReader(CommandBehavior.CloseConnection)
        Return GroupSelect5
    End Function


    ''' <summary>
    ''' The flag is set first, so a repeated call skips all of this. The nested Finally blocks
    ''' still close the connection and run Cleanup when closing the reader throws.
    ''' </summary>
    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        If Not m_Disposed Then
            m_Disposed = True
            Try
                If Me.GroupSelect5 IsNot Nothing Then Me.GroupSelect5.Close()
            Finally
                Try
                    If connDefault IsNot Nothing Then connDefault.Close()
                Finally
                    Cleanup()
                End Try
            End Try
        End If
    End Sub

    Public Sub Close()
        Dispose()
    End Sub


    ''' <summary>
    ''' Disposes the data store that init_reader created.
    ''' </summary>
    Protected Sub Cleanup()
        If dsDefault IsNot Nothing Then dsDefault.Dispose()

    End Sub

    Private Sub Initialize()
        m_Disposed = False
    End Sub

End Class
