' Stand-in for the Deklarit runtime's commands (the runtime is served by no registry).
' SQLite, through Mono.Data.Sqlite, stands in for SQL Server: each command translates the SQL Server
' dialect the adapters emit, binds the callers' SqlParameters by name and runs the statement on SQLite.
Imports System.Data.SqlClient
Imports System.Globalization
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Deklarit.Data

    ''' <summary>
    ''' A statement with its parameters. Duplicate-key and foreign-key failures are reported through DupKey and
    ''' ForeignKeyError whatever the ErrorMask; other failures throw.
    ''' </summary>
    Public MustInherit Class Command
        Private ReadOnly m_Connection As Connection
        Private ReadOnly m_Sql As String
        ''' <summary>Holds the callers' SqlParameters; it is never executed.</summary>
        Private ReadOnly m_Parameters As New SqlCommand()
        Private m_DupKey As Boolean
        Private m_ForeignKeyError As Boolean

        ''' <summary>Set by the callers before execution; the stand-in does not read it.</summary>
        Public Property ErrorMask As ErrorMask
        ''' <summary>True while the reader FetchData returned stands on a row.</summary>
        Public Property HasMoreRows As Boolean

        Friend Sub New(connection As Connection, sql As String)
            m_Connection = connection
            m_Sql = sql
        End Sub

        ''' <summary>The command whose Parameters collection takes the callers' SqlParameters.</summary>
        Public ReadOnly Property IDbCommand As IDbCommand
            Get
                Return m_Parameters
            End Get
        End Property

        ''' <summary>Always False: SQLite locks the whole database file, so no row is ever found locked.</summary>
        Public ReadOnly Property Locked As Boolean
            Get
                Return False
            End Get
        End Property

        Public ReadOnly Property DupKey As Boolean
            Get
                Return m_DupKey
            End Get
        End Property

        Public ReadOnly Property ForeignKeyError As Boolean
            Get
                Return m_ForeignKeyError
            End Get
        End Property

        Public Sub SetParameter(index As Integer, value As Object)
            m_Parameters.Parameters(index).Value = value
        End Sub

        Public Sub SetParameterDateTimeObject(index As Integer, value As Object)
            SetParameter(index, value)
        End Sub

        Public Sub SetParameterDateObject(index As Integer, value As Object)
            SetParameter(index, If(TypeOf value Is Date, CObj(CDate(value).Date), value))
        End Sub

        ''' <summary>Runs the statement and leaves the reader on its first row, with HasMoreRows telling whether there is one.</summary>
        Public Function FetchData() As IDataReader
            Dim reader As IDataReader = Nothing
            If Not Run(Sub(c) reader = c.ExecuteReader()) Then reader = New DataTable().CreateDataReader()
            HasMoreRows = reader.Read()
            Return reader
        End Function

        Public Sub ExecuteStmt()
            Run(Sub(c) c.ExecuteNonQuery())
        End Sub

        ''' <summary>Runs the statement; the reader is not positioned.</summary>
        Public Function ExecuteReader(behavior As CommandBehavior) As IDataReader
            Return Create().ExecuteReader(behavior)
        End Function

        ''' <summary>Runs the statement; False when a constraint failure was recorded in DupKey or ForeignKeyError.</summary>
        Private Function Run(action As Action(Of IDbCommand)) As Boolean
            m_DupKey = False
            m_ForeignKeyError = False
            Try
                action(Create())
                Return True
            Catch e As SqliteException When e.Message.Contains("FOREIGN KEY constraint failed")
                m_ForeignKeyError = True
            Catch e As SqliteException When e.Message.Contains("UNIQUE constraint failed")
                m_DupKey = True
            End Try
            Return False
        End Function

        ''' <summary>A SQLite command with the translated SQL and each parameter bound by name.</summary>
        Private Function Create() As IDbCommand
            Dim cmd = m_Connection.DbConnection().CreateCommand()
            cmd.Transaction = m_Connection.DbTransaction()
            cmd.CommandText = Translate(m_Sql)
            For Each p As SqlParameter In m_Parameters.Parameters
                cmd.Parameters.Add(New SqliteParameter(p.ParameterName, ToSqlite(p.Value)))
            Next
            Return cmd
        End Function

        ''' <summary>Dates as yyyy-MM-dd HH:mm:ss text (as they are stored), Booleans as 1/0, Decimals as Doubles, Nothing and an empty date (Date.MinValue) as NULL.</summary>
        Private Shared Function ToSqlite(value As Object) As Object
            If value Is Nothing OrElse TypeOf value Is DBNull OrElse Date.MinValue.Equals(value) Then Return DBNull.Value
            If TypeOf value Is Date Then Return CDate(value).ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)
            If TypeOf value Is Boolean Then Return If(CBool(value), 1, 0)
            If TypeOf value Is Decimal Then Return CDbl(value)
            Return value
        End Function

        Private Shared ReadOnly Hints As New Regex("\(\s*(NOLOCK|UPDLOCK)\s*\)", RegexOptions.IgnoreCase)
        Private Shared ReadOnly Converts As New Regex("convert\s*\(\s*DATETIME\s*,\s*'([^']*)'\s*,\s*(\d+)\s*\)", RegexOptions.IgnoreCase)
        Private Shared ReadOnly Tops As New Regex("\bSELECT\s+TOP\s+(\d+)\s", RegexOptions.IgnoreCase)
        Private Shared ReadOnly Literals As New Regex("('(?:[^']|'')*')")

        ''' <summary>The SQL Server dialect of the adapters, in SQLite's: hints dropped, convert(DATETIME…) as text,
        ''' TOP n as LIMIT n at the end of its SELECT, + next to a string literal as ||, SCOPE_IDENTITY() as last_insert_rowid().</summary>
        Friend Shared Function Translate(sql As String) As String
            sql = Hints.Replace(sql, "")
            sql = Converts.Replace(sql, Function(m) If(m.Groups(2).Value = "112",
                "'" & Date.ParseExact(m.Groups(1).Value, "yyyyMMdd", CultureInfo.InvariantCulture).ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture) & "'",
                "'" & m.Groups(1).Value & "'"))
            sql = Regex.Replace(sql, "SCOPE_IDENTITY\(\)", "last_insert_rowid()", RegexOptions.IgnoreCase)
            Dim parts = Literals.Split(sql)
            For i = 0 To parts.Length - 1 Step 2
                If i > 0 Then parts(i) = Regex.Replace(parts(i), "^\s*\+", " ||")
                If i < parts.Length - 1 Then parts(i) = Regex.Replace(parts(i), "\+\s*$", "|| ")
            Next
            sql = String.Concat(parts)
            Dim found = Tops.Matches(sql)
            For k = found.Count - 1 To 0 Step -1
                Dim m = found(k)
                Dim body = m.Index + m.Length
                Dim e = EndOfSelect(sql, body)
                sql = sql.Substring(0, m.Index) & "SELECT " & sql.Substring(body, e - body) & " LIMIT " & m.Groups(1).Value & sql.Substring(e)
            Next
            Return sql
        End Function

        ''' <summary>Where the SELECT starting at i ends: at the ')' that closes its enclosing parenthesis, a ';' or the end.</summary>
        Private Shared Function EndOfSelect(sql As String, i As Integer) As Integer
            Dim depth = 0
            While i < sql.Length
                Select Case sql(i)
                    Case "'"c : i = sql.IndexOf("'"c, i + 1) : If i < 0 Then Return sql.Length
                    Case "["c : i = sql.IndexOf("]"c, i + 1) : If i < 0 Then Return sql.Length
                    Case "("c : depth += 1
                    Case ")"c : depth -= 1 : If depth < 0 Then Return i
                    Case ";"c : If depth = 0 Then Return i
                End Select
                i += 1
            End While
            Return sql.Length
        End Function
    End Class

    Public Class ReadOnlyCommand
        Inherits Command
        Friend Sub New(connection As Connection, sql As String)
            MyBase.New(connection, sql)
        End Sub
    End Class

    Public Class ReadWriteCommand
        Inherits Command
        Friend Sub New(connection As Connection, sql As String)
            MyBase.New(connection, sql)
        End Sub
    End Class

    ''' <summary>Which failures a statement may report instead of throwing; every name a caller uses. The stand-in does not read it.</summary>
    Public Enum ErrorMask
        None
        AcceptInvalidCursorOp
        AllExceptNoDataFound
        AllowDbNull
        BadConnection
        Break
        CheckIntegrityError
        ConstraintError
        Data
        DBNull
        DB_ERR
        [Default]
        DefaultMask
        DefaultNoError
        DoNotEmitError
        DoNotReportErrorOnNoRowsProcessed
        DUP
        DuplicateKey
        EndOfData
        errmdlComposit
        ErrorMask_IgnoreNoMoreRows
        Fail
        FetchNotRequired
        FK
        FKChild
        FKError
        FKViolation
        ForeignKey
        ForeignKeyError
        ForeignKeyMask
        Foreign_Key_Error
        GxNoMask
        IgnoreNoRecord
        IgnoreNoRows
        IgnoreNotFound
        IGNORE_RECORD_ALREADY_EXISTS
        Ignore_SqlRecompiled
        InvalidOperation
        KeyNotFound
        Lock
        LogDetailedError
        MaskForeignKeyError
        MaskSpecificError
        NHSE_OVERFLOW
        NoDataException
        NoErrors
        NoOverflowException
        NoRecordsAffected
        NoRowsAllowed
        NoRowsError
        NoRowsFound
        NoRowsIsSuccess
        NoRowsUpdated
        NotFound
        NotFoundError
        NotFoundIgnore
        [Nothing]
        NRError
        RecordNotFound
        RecordValid
        Record_Changed
        ReturnEmptyDataSet
        ReturnNull
        RowNotFound
        SkipSecurityCheckedColumns
        SqlError
        SqlException
        Status
        SuppressExceptions
        SuppressMessageBoxAndThrow
        SystemError
        [Throw]
        ThrowException
        ThrowExceptions
        ThrowOnError
        ThrowOnItemUnsucessful
        ThrowOnNoRow
        ThrowOnSQLError
        UseSeverity
        ValueOutOfRange
    End Enum

    Public Enum DB_ERROR
        DB_NOT_FOUND = 1
    End Enum

    Public NotInheritable Class Helpers
        Private Sub New()
        End Sub

        ''' <summary>
        ''' True for a row with a pending insert, change or delete, or with such a row among its child rows
        ''' (through its table's ChildRelations), so that a parent is saved with its changed lines.
        ''' </summary>
        Public Shared Function IsRowChanged(row As DataRow) As Boolean
            Return row.RowState = DataRowState.Added OrElse row.RowState = DataRowState.Modified OrElse row.RowState = DataRowState.Deleted OrElse
                row.RowState = DataRowState.Unchanged AndAlso row.Table.ChildRelations.Cast(Of DataRelation)().Any(Function(r) row.GetChildRows(r).Concat(row.GetChildRows(r, DataRowVersion.Original)).Any(AddressOf IsRowChanged))
        End Function
    End Class

    Public NotInheritable Class QueryHelper
        Private Sub New()
        End Sub

        ''' <summary>"(filter) and " to put before a WHERE's own conditions, or "" for no filter.</summary>
        Public Shared Function AddFilterString(filter As String) As String
            Return If(String.IsNullOrEmpty(filter), "", "(" & filter & ") and ")
        End Function

        ''' <summary>" WHERE (filter)", or "" for no filter.</summary>
        Public Shared Function GetFilterString(filter As String) As String
            Return If(String.IsNullOrEmpty(filter), "", " WHERE (" & filter & ")")
        End Function
    End Class

End Namespace
