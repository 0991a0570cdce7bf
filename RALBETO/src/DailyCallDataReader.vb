Option Strict On
Option Explicit On 

Imports Deklarit.Data
Imports System.Data.SqlClient
Imports Deklarit.Utils
Imports DeklaritLibrary
Imports System.Resources
''' <summary>
''' Opens a forward-only reader over active, not-completed company contacts, optionally limited to
''' one weekday. The object holds the connection and the data store until it is disposed.
''' </summary>
Public Class DailyCallDataReader
    Implements IDisposable
    Private scmdbuf As String
    Private sWhereString As String
    Private m_Disposed As Boolean


    Dim dsDefault As Deklarit.Data.DataStore
    Private connDefault As ReadWriteConnection

    Private cmCompanyContactSelect3 As ReadWriteCommand
    Private CompanyContactSelect3 As IDataReader

    Private Sub init_reader()
        Initialize()
        dsDefault = New Deklarit.Data.DataStore(New Deklarit.Data.SqlServerHandler, Configuration.ConnectionString)
        m_Disposed = False
    End Sub

    ''' <summary>
    ''' Each call creates a new data store and read-write connection, which the caller releases
    ''' through Dispose or Close. dailyCall works as in the adapter: 2 to 6 add the Monday to Friday
    ''' condition, and other values add none.
    ''' </summary>
    Public Function Open(ByVal dailyCall As Int32) As IDataReader
        Dispose()
        CompanyContactSelect3 = Nothing
        connDefault = Nothing
        init_reader()
        connDefault = dsDefault.GetReadWriteConnection()
        scmdbuf = "SELECT T2.[CompanyName], T1.[CompanyContactID], T1.[CompanyContactFirstName], T1.[CompanyContactLastName], T1.[CompanyContactNo], T1.[CompanyContactMonday], T1.[CompanyContactTuesday], T1.[CompanyContactWednesday], T1.[CompanyContactThursday], T1.[CompanyContactFriday], T1.[CompanyContactCallTime], T1.[CompanyContactInactive], T1.[CompanyContactCompleted], T1.[CompanyID] FROM ([CompanyContact] T1 INNER JOIN [Company] T2 ON T2.[CompanyID] = T1.[CompanyID])"
        scmdbuf += " WHERE (T1.[CompanyContactInactive] = 0)"
        scmdbuf += " and (T1.[CompanyContactCompleted] = 0)"
        sWhereString = ""

        If dailyCall = 2 Then
            sWhereString += " and (T1.[CompanyContactMonday] = 1)"
        End If

        If dailyCall = 3 Then
            sWhereString += " and (T1.[CompanyContactTuesday] = 1)"
        End If

        If dailyCall = 4 Then
            sWhereString += " and (T1.[CompanyContactWednesday] = 1)"
        End If

        If dailyCall = 5 Then
            sWhereString += " and (T1.[CompanyContactThursday] = 1)"
        End If

        If dailyCall = 6 Then
            sWhereString += " and (T1.[CompanyContactFriday] = 1)"
        End If

        scmdbuf += sWhereString
        scmdbuf += ""

        cmCompanyContactSelect3 = connDefault.GetCommand(scmdbuf, False)
        cmCompanyContactSelect3.ErrorMask = ErrorMask.DB_ERR
        ' CloseConnection means that closing the returned reader also closes its connection.
        CompanyContactSelect3 = cmCompanyContactSelect3.ExecuteReader(CommandBehavior.CloseConnection)
        Return CompanyContactSelect3
    End Function

    ''' <summary>
    ''' Implements IDisposable interface.
    ''' </summary>
    Public Overloads Sub Dispose() Implements System.IDisposable.Dispose
        ' m_Disposed makes every Dispose or Close call after the first do nothing.
        If Not m_Disposed Then
            m_Disposed = True
            ' The nested Finally blocks make the connection close and the data store disposal run
            ' even if closing the reader throws.
            Try
                If Not CompanyContactSelect3 Is Nothing Then CompanyContactSelect3.Close()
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
    ''' Does the same as Dispose.
    ''' </summary>
    Public Sub Close()
        Dispose()
    End Sub

    Protected Sub Cleanup()
        If Not dsDefault Is Nothing Then dsDefault.Dispose()
    End Sub

    Private Sub Initialize()
        m_Disposed = False
        scmdbuf = ""
        sWhereString = ""
    End Sub
End Class
