Option Strict Off
Option Explicit On 

Imports System
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports Deklarit.Data
''' <summary>
''' Each call to Open or OpenByCompanyTypeID builds its own data store, connection and command, and
''' the reader it returns stays valid until Dispose or Close runs. Dispose closes that reader, then
''' the connection, then the store, skipping any that an Open call never created.
''' </summary>
Public Class CompanyTypeDataReader
    Implements System.IDisposable
    Private m_Disposed As Boolean
    Private dsDefault As Deklarit.Data.DataStore
    Private connDefault As Deklarit.Data.ReadWriteConnection
    Private cmCompanyTypeSelect5 As Deklarit.Data.ReadWriteCommand
    Private CompanyTypeSelect5 As System.Data.IDataReader

    ''' <summary>
    ''' Clears the disposed flag and creates a new SQL Server data store from
    ''' Configuration.ConnectionString. Every Open call therefore starts with a fresh store, which
    ''' Cleanup later releases.
    ''' </summary>
    Private Sub init_reader()
        If Not dsDefault Is Nothing Then Dispose()

        Initialize()

        ' Open connection

        dsDefault = New Deklarit.Data.DataStore(New Deklarit.Data.SqlServerHandler(), Configuration.ConnectionString)
        m_Disposed = False

    End Sub
    Public Function Open() As IDataReader


        init_reader()

        connDefault = dsDefault.GetReadWriteConnection()
        ' Rows come back in ascending CompanyTypeID order with the same three columns as the typed
        ' table, so callers can read them by name.
        cmCompanyTypeSelect5 = connDefault.GetCommand("SELECT [CompanyTypeID], [CompanyTypeInactive], [CompanyTypeDesc] FROM [CompanyType] ORDER BY [CompanyTypeID] ", False)


        ' CloseConnection ties the connection to the reader, so closing the returned reader also
        ' closes the connection.
        CompanyTypeSelect5 = cmCompanyTypeSelect5.ExecuteReader(CommandBehavior.CloseConnection)

        Return CompanyTypeSelect5
    End Function
    Public Function OpenByCompanyTypeID(ByVal companyTypeID As Short) As IDataReader


        init_reader()

        connDefault = dsDefault.GetReadWriteConnection()
        cmCompanyTypeSelect5 = connDefault.GetCommand("SELECT [CompanyTypeID], [CompanyTypeInactive], [CompanyTypeDesc] FROM [CompanyType] WHERE [CompanyTypeID] = @CompanyTypeID ORDER BY [CompanyTypeID] ", False)

        ' The parameter is added only when the command has none, and SetParameter(0, ...) then
        ' fills it by position. SmallInt matches the Short argument, and a number with no matching
        ' row gives an empty reader.
        If cmCompanyTypeSelect5.IDbCommand.Parameters.Count = 0 Then cmCompanyTypeSelect5.IDbCommand.Parameters.Add(New SqlParameter("@CompanyTypeID", System.Data.SqlDbType.SmallInt))
        cmCompanyTypeSelect5.SetParameter(0, companyTypeID)


        CompanyTypeSelect5 = cmCompanyTypeSelect5.ExecuteReader(CommandBehavior.CloseConnection)

        Return CompanyTypeSelect5
    End Function


    ''' <summary>
    ''' Setting the flag first makes later calls do nothing. The nested Finally blocks still close
    ''' the connection and dispose the store when closing the reader throws.
    ''' </summary>
    Public Sub Dispose() Implements System.IDisposable.Dispose
        If Not m_Disposed Then
            m_Disposed = True
            Try
                If Not CompanyTypeSelect5 Is Nothing Then CompanyTypeSelect5.Close()
            Finally
                Try
                    If Not connDefault Is Nothing Then connDefault.Close()
                Finally
                    Cleanup()
                End Try
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Runs the same release path as Dispose.
    ''' </summary>
    Public Sub Close()
        Try
            Dispose()
        Finally
        End Try
    End Sub

    Protected Sub Cleanup()
        If Not dsDefault Is Nothing Then dsDefault.Dispose()
    End Sub

    Private Sub Initialize()
        m_Disposed = False
    End Sub
End Class
