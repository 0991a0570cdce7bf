Imports System.Data.SqlClient
Imports Deklarit.Data
Imports AppConfig

Public Class ProductGroupDataReader
    Implements IDisposable

#Region "private fields"
    ''' <summary>
    ''' Guards Dispose so the reader, connection and store are released at most once; init_reader
    ''' sets it back to False on every Open or OpenByProductGroupID call.
    ''' </summary>
    Private m_Disposed As Boolean
    Private dsDefault As DataStore
    Private connDefault As ReadWriteConnection
    Private cmProductGroupSelect5 As ReadWriteCommand
    Private ProductGroupSelect5 As IDataReader
#End Region

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Builds a new DataStore from the configured connection string on every open, so each Open or
    ''' OpenByProductGroupID call replaces the store, connection, command and reader held in the
    ''' fields.
    ''' </summary>
    Private Sub init_reader()
        Dispose()
        ProductGroupSelect5 = Nothing
        connDefault = Nothing
        dsDefault = Nothing
        Initialize()
        dsDefault = New DataStore(New SqlServerHandler(), Configuration.ConnectionString)
        m_Disposed = False
    End Sub

    ''' <summary>
    ''' Open a datareader that returns records from the table ProductGroup
    ''' </summary>
    ''' <remarks>
    ''' Returns select records from the table ProductGroup
    ''' </remarks>
    Public Function Open() As IDataReader

        init_reader()

        connDefault = dsDefault.GetReadWriteConnection()

        cmProductGroupSelect5 = connDefault.GetCommand("SELECT [ProductGroupID], [ProductGroupDescription], [ProductGroupActive] FROM [ProductGroup] ORDER BY [ProductGroupID] ", False)

        ' CommandBehavior.CloseConnection ties the connection to the returned reader, so closing
        ' the reader also closes the connection.
        ProductGroupSelect5 = cmProductGroupSelect5.ExecuteReader(CommandBehavior.CloseConnection)

        Return ProductGroupSelect5

    End Function

    ''' <summary>
    ''' Open a datareader that returns ProductGroup records
    ''' </summary>
    ''' <remarks>
    ''' Returns ProductGroup records
    ''' </remarks>
    Public Function OpenByProductGroupID(productGroupID As Integer) As IDataReader

        init_reader()

        connDefault = dsDefault.GetReadWriteConnection()

        cmProductGroupSelect5 = connDefault.GetCommand("SELECT [ProductGroupID], [ProductGroupDescription], [ProductGroupActive] FROM [ProductGroup] WHERE [ProductGroupID] = @ProductGroupID ORDER BY [ProductGroupID] ", False)
        ' Adds the single Int parameter only when the command has none, so it is never added
        ' twice; SetParameter then fills index 0 with productGroupID.
        If cmProductGroupSelect5.IDbCommand.Parameters.Count = 0 Then
            cmProductGroupSelect5.IDbCommand.Parameters.Add(New SqlParameter("@ProductGroupID", SqlDbType.Int))
        End If
        cmProductGroupSelect5.SetParameter(0, productGroupID)

        ProductGroupSelect5 = cmProductGroupSelect5.ExecuteReader(CommandBehavior.CloseConnection)

        Return ProductGroupSelect5

    End Function

    Protected Sub Cleanup()
        If dsDefault IsNot Nothing Then dsDefault.Dispose()
    End Sub

    Private Sub Initialize()
        'We will initialize our member variables here
        m_Disposed = False
    End Sub

#Region "IDisposable Implementation"
    ''' <summary>
    ''' Nested Try/Finally blocks make each later step run even if an earlier one throws: the reader
    ''' closes first, then the connection, then Cleanup disposes the data store.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        If Not m_Disposed Then
            m_Disposed = True
            Try
                If ProductGroupSelect5 IsNot Nothing Then ProductGroupSelect5.Close()
            Finally
                Try
                    If connDefault IsNot Nothing Then connDefault.Close()
                Finally
                    Cleanup()
                End Try
            End Try
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Same effect as Dispose, under the name callers of a data reader expect.
    ''' </summary>
    Public Sub Close()
        Dispose()
    End Sub

End Class
