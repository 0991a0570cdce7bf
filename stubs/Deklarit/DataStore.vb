' Stand-in for the Deklarit runtime's data store and connections (the runtime is served by no registry).
' SQLite, through Mono.Data.Sqlite, stands in for SQL Server.
Imports System.Globalization

Namespace Deklarit.Data

    ''' <summary>
    ''' One unit of work on the database. Its read-only and read-write connections share one SQLite connection,
    ''' so reads made while the store holds a write transaction run inside that transaction.
    ''' </summary>
    Public Class DataStore
        Public Const ERRORS_NONE As ErrorMask = ErrorMask.None

        Private ReadOnly m_Handler As IDbmsHandler
        Private ReadOnly m_ConnectionString As String
        Private ReadOnly m_Db As New DbValueReader()
        Private m_Connection As IDbConnection
        ''' <summary>The write transaction the store began, if any.</summary>
        Friend Transaction As IDbTransaction

        Public Sub New(handler As IDbmsHandler, connectionString As String)
            m_Handler = handler
            m_ConnectionString = connectionString
        End Sub

        ''' <summary>Reads typed values from the readers the commands return.</summary>
        Public ReadOnly Property Db As DbValueReader
            Get
                Return m_Db
            End Get
        End Property

        ''' <summary>The store's connection, opened (with foreign keys on) on first use or after a reader closed it.</summary>
        Friend Function Connection() As IDbConnection
            If m_Connection Is Nothing Then m_Connection = m_Handler.NewConnection(m_ConnectionString)
            If m_Connection.State <> ConnectionState.Open Then
                m_Connection.Open()
                Using cmd = m_Connection.CreateCommand()
                    cmd.CommandText = "PRAGMA foreign_keys=ON"
                    cmd.ExecuteNonQuery()
                End Using
            End If
            Return m_Connection
        End Function

        Public Function GetReadOnlyConnection() As ReadOnlyConnection
            Return New ReadOnlyConnection(Me, Nothing, Nothing)
        End Function

        ''' <summary>Reads on the caller's connection, inside the caller's transaction.</summary>
        Public Function GetReadOnlyExternalConnection(connection As IDbConnection, transaction As IDbTransaction) As ReadOnlyConnection
            Return New ReadOnlyConnection(Nothing, connection, transaction)
        End Function

        Public Function GetReadWriteConnection() As ReadWriteConnection
            Return GetReadWriteConnection(Nothing)
        End Function

        ''' <summary>Writes on the store's connection, or inside the caller's transaction when one is given.</summary>
        Public Function GetReadWriteConnection(transaction As IDbTransaction) As ReadWriteConnection
            If transaction Is Nothing Then Return New ReadWriteConnection(Me, Nothing, Nothing)
            Return New ReadWriteConnection(Nothing, transaction.Connection, transaction)
        End Function

        ''' <summary>Ends the use of a connection. The shared connection stays open until Dispose, and a caller's connection is never closed.</summary>
        Public Sub CloseConnection(connection As ReadOnlyConnection)
        End Sub

        Public Sub Dispose()
            If Transaction IsNot Nothing Then Transaction.Dispose()
            Transaction = Nothing
            If m_Connection IsNot Nothing Then m_Connection.Dispose()
            m_Connection = Nothing
        End Sub
    End Class

    ''' <summary>
    ''' Where a connection's commands run: the store's shared connection (and its transaction), or a caller's
    ''' connection and transaction.
    ''' </summary>
    Public MustInherit Class Connection
        Friend ReadOnly Store As DataStore
        Private ReadOnly m_Connection As IDbConnection
        Private ReadOnly m_Transaction As IDbTransaction

        Friend Sub New(store As DataStore, connection As IDbConnection, transaction As IDbTransaction)
            Me.Store = store
            m_Connection = connection
            m_Transaction = transaction
        End Sub

        Friend Function DbConnection() As IDbConnection
            Return If(Store Is Nothing, m_Connection, Store.Connection())
        End Function

        Friend Function DbTransaction() As IDbTransaction
            Return If(Store Is Nothing, m_Transaction, Store.Transaction)
        End Function

        ''' <summary>Closes the store's connection; closing twice, or a caller's connection, does nothing.</summary>
        Public Sub Close()
            If Store IsNot Nothing Then Store.Dispose()
        End Sub
    End Class

    Public Class ReadOnlyConnection
        Inherits Connection

        Friend Sub New(store As DataStore, connection As IDbConnection, transaction As IDbTransaction)
            MyBase.New(store, connection, transaction)
        End Sub

        Public Function GetCommand(sql As String, cached As Boolean) As ReadOnlyCommand
            Return New ReadOnlyCommand(Me, sql)
        End Function
    End Class

    ''' <summary>Writes inside the store's own transaction, or inside a caller's, which the caller commits.</summary>
    Public Class ReadWriteConnection
        Inherits Connection

        Friend Sub New(store As DataStore, connection As IDbConnection, transaction As IDbTransaction)
            MyBase.New(store, connection, transaction)
        End Sub

        Public Function GetCommand(sql As String, cached As Boolean) As ReadWriteCommand
            Return New ReadWriteCommand(Me, sql)
        End Function

        Public Sub BeginTransaction()
            If Store IsNot Nothing AndAlso Store.Transaction Is Nothing Then Store.Transaction = DbConnection().BeginTransaction()
        End Sub

        Public Sub Commit()
            If Store IsNot Nothing AndAlso Store.Transaction IsNot Nothing Then
                Store.Transaction.Commit()
                Store.Transaction = Nothing
            End If
        End Sub

        Public Sub Rollback()
            If Store IsNot Nothing AndAlso Store.Transaction IsNot Nothing Then
                Store.Transaction.Rollback()
                Store.Transaction = Nothing
            End If
        End Sub
    End Class

    ''' <summary>Typed reads of a reader's columns. NULL gives the type's empty value ("" for strings) and sets isNull.</summary>
    Public NotInheritable Class DbValueReader
        Friend Sub New()
        End Sub

        Private Shared Function Value(r As IDataReader, i As Integer, ByRef isNull As Boolean) As Object
            Dim v = r.GetValue(i)
            isNull = v Is Nothing OrElse TypeOf v Is DBNull
            Return If(isNull, Nothing, v)
        End Function

        Public Function GetString(r As IDataReader, i As Integer) As String
            Return GetString(r, i, False)
        End Function
        Public Function GetString(r As IDataReader, i As Integer, ByRef isNull As Boolean) As String
            Dim v = Value(r, i, isNull)
            Return If(isNull, "", Convert.ToString(v, CultureInfo.InvariantCulture))
        End Function

        Public Function GetInt32(r As IDataReader, i As Integer) As Integer
            Return GetInt32(r, i, False)
        End Function
        Public Function GetInt32(r As IDataReader, i As Integer, ByRef isNull As Boolean) As Integer
            Dim v = Value(r, i, isNull)
            Return If(isNull, 0, Convert.ToInt32(v, CultureInfo.InvariantCulture))
        End Function

        Public Function GetInt16(r As IDataReader, i As Integer) As Short
            Return GetInt16(r, i, False)
        End Function
        Public Function GetInt16(r As IDataReader, i As Integer, ByRef isNull As Boolean) As Short
            Dim v = Value(r, i, isNull)
            Return If(isNull, 0S, Convert.ToInt16(v, CultureInfo.InvariantCulture))
        End Function

        Public Function GetInt64(r As IDataReader, i As Integer) As Long
            Return GetInt64(r, i, False)
        End Function
        Public Function GetInt64(r As IDataReader, i As Integer, ByRef isNull As Boolean) As Long
            Dim v = Value(r, i, isNull)
            Return If(isNull, 0L, Convert.ToInt64(v, CultureInfo.InvariantCulture))
        End Function

        Public Function GetBoolean(r As IDataReader, i As Integer) As Boolean
            Return GetBoolean(r, i, False)
        End Function
        Public Function GetBoolean(r As IDataReader, i As Integer, ByRef isNull As Boolean) As Boolean
            Dim v = Value(r, i, isNull)
            Return Not isNull AndAlso Convert.ToBoolean(v, CultureInfo.InvariantCulture)
        End Function

        Public Function GetDecimal(r As IDataReader, i As Integer) As Decimal
            Return GetDecimal(r, i, False)
        End Function
        Public Function GetDecimal(r As IDataReader, i As Integer, ByRef isNull As Boolean) As Decimal
            Dim v = Value(r, i, isNull)
            Return If(isNull, 0D, Convert.ToDecimal(v, CultureInfo.InvariantCulture))
        End Function

        Public Function GetDateTime(r As IDataReader, i As Integer) As Date
            Return GetDateTime(r, i, False)
        End Function
        Public Function GetDateTime(r As IDataReader, i As Integer, ByRef isNull As Boolean) As Date
            Dim v = Value(r, i, isNull)
            If isNull Then Return Date.MinValue
            If TypeOf v Is Date Then Return CDate(v)
            Return Date.Parse(Convert.ToString(v, CultureInfo.InvariantCulture), CultureInfo.InvariantCulture)
        End Function
    End Class

End Namespace
