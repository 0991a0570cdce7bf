Imports System
Imports System.Data
Imports System.Data.SqlTypes
Imports Deklarit.Data
Imports Deklarit.Data.Types
Imports System.Data.SqlClient

Public Class CreditReasonDataReader
    Implements IDisposable

    ' When finished we must release resources
    Public Sub Dispose() Implements IDisposable.Dispose
        ' The m_Disposed flag makes Dispose and Close run their release steps only once, so
        ' repeated calls do nothing.
        If Not Me.m_Disposed Then
            Me.m_Disposed = True
            ' The nested Try/Finally blocks make each later step run even if an earlier one
            ' throws: the reader is closed first, then the connection, and Cleanup always runs
            ' last.
            Try
                ' Release other disposable objects
                If Me.CreditReasonSelect5 IsNot Nothing Then Me.CreditReasonSelect5.Close()
            Finally
                Try
                    If connDefault IsNot Nothing Then connDefault.Close()
                Finally
                    If Me.dsDefault IsNot Nothing Then Cleanup()
                End Try
            End Try
        End If
    End Sub

    Private m_Disposed As Boolean

    ''' <summary>
    ''' Close is the same as Dispose, so the reader can be released either way.
    ''' </summary>
    Public Overloads Sub Close()
        Dispose()
    End Sub

    ' Clean up any other resources used by this class as well
    Protected Sub Cleanup()
        Me.dsDefault.Dispose()
    End Sub

    Private dsDefault As DataStore
    Private connDefault As ReadWriteConnection
    Private cmCreditReasonSelect5 As ReadWriteCommand
    '*****************************************************************************'
    Private CreditReasonSelect5 As IDataReader

    Private Sub Initialize()
        Me.m_Disposed = False
    End Sub

    ''' <summary>
    ''' Each Open call builds a new DataStore from Configuration.ConnectionString and clears the
    ''' disposed flag, so the instance can be opened again after a Close.
    ''' </summary>
    Private Sub init_reader()
        If Me.dsDefault IsNot Nothing Then Dispose()
        Initialize()
        dsDefault = New DataStore(New SqlServerHandler, Configuration.ConnectionString)
        Me.m_Disposed = False
    End Sub

    Public Function Open() As IDataReader
        init_reader()
        connDefault = dsDefault.GetReadWriteConnection()
  cmCreditReasonSelect5 = connDefault.GetCommand("SELECT [CreditReasonID], [CreditReasonDescription], [CreditReasonActive] FROM [CreditReason] ORDER BY [CreditReasonID] ", False)
' With CommandBehavior.CloseConnection, closing the returned reader also closes its connection,
' even when the caller never disposes this object.
CreditReasonSelect5 = cmCreditReasonSelect5.ExecuteReader(CommandBehavior.CloseConnection)

        Return CreditReasonSelect5

    End Function

    Public Function OpenByCreditReasonID(ByVal creditReasonID As System.Int32) As IDataReader
        init_reader()
        connDefault = dsDefault.GetReadWriteConnection()
  cmCreditReasonSelect5 = connDefault.GetCommand("SELECT [CreditReasonID], [CreditReasonDescription], [CreditReasonActive] FROM [CreditReason] WHERE [CreditReasonID] = @CreditReasonID ORDER BY [CreditReasonID] ", False)
' The parameter is added only when the command has none, so it exists once and SetParameter can
' fill it at position 0.
If cmCreditReasonSelect5.IDbCommand.Parameters.Count = 0 Then cmCreditReasonSelect5.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@CreditReasonID", SqlDbType.Int))
    cmCreditReasonSelect5.SetParameter(0, creditReasonID)
CreditReasonSelect5 = cmCreditReasonSelect5.ExecuteReader(CommandBehavior.CloseConnection)

        Return CreditReasonSelect5

    End Function


    Public Sub New()
        MyBase.New()
    End Sub

End Class
