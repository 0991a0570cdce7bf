Imports Deklarit.Utils
Imports Deklarit.Utils.DateTimeUtil
Imports Deklarit.Utils.DataSetUtil
Imports Deklarit.Utils.StringUtil
Imports System.Globalization
Imports System.Resources

''' <summary>
''' Reads, counts and writes rows of the Log table through a LogDataSet, and fills each row's
''' log type description and employee first and last name from LogType and Employee. Every
''' public fill, count or update call first builds a fresh DataStore with InitializeMembers and
''' then works through shared instance state: rowLog holds the row being loaded or written,
''' Gx_mode holds the current statement kind, and RcdFound39 holds whether the last read found a
''' row. Because that state lives on the instance, one instance should serve one call at a time.
''' Inheriting MarshalByRefObject lets remoting clients call it by reference.
''' </summary>
Public Class LogDataAdapter
    Inherits MarshalByRefObject
    Implements RALBETO.ILogDataAdapter
    Implements IDataAdapter


#Region " MEMBERS & CONSTRUCTOR "
    '--------------------------
    ' LogDataAdapter members
    '--------------------------

    Private RcdFound39 As Int16
    ''' <summary>
    ''' SQL text built by the scan methods from startRow and maxRows just before the paging
    ''' cursor's command is created.
    ''' </summary>
    Dim scmdbuf As String
    ''' <summary>
    ''' Set by ReadRowLog for each changed row; Update reads it to send a Deleted row to Delete
    ''' instead of UpdateLog.
    ''' </summary>
    Private _Gxremove As Boolean ' flag: true if row in delete mode

    ' DataStore to manage connection to the database
    '-----------------------------------------------
    Private dsDefault As Deklarit.Data.DataStore

    ''' <summary>
    ''' ResourceManager to access resource strings
    ''' </summary>
    Private resourceManager As System.Resources.ResourceManager

    ' SQL connection objects
    '-----------------------
    ' Select Connection/Command/DataReader
    Private connLogSelect1 As Deklarit.Data.ReadOnlyConnection
    ''' <summary>
    ''' Used only by the count-by-index methods, which open and close this connection within one
    ''' call.
    ''' </summary>
    Private cmLogSelect1 As Deklarit.Data.ReadOnlyCommand
    ''' <summary>
    ''' Reader for a single-row COUNT(*) result; closed before its count method returns.
    ''' </summary>
    Private LogSelect1 As IDataReader

    ' Select Connection/Command/DataReader
    Private connLogSelect2 As Deklarit.Data.ReadOnlyConnection
    ''' <summary>
    ''' Used only by GetInternalRecordCount for the unfiltered count.
    ''' </summary>
    Private cmLogSelect2 As Deklarit.Data.ReadOnlyCommand
    Private LogSelect2 As IDataReader
    ' Update Connection/Command
    Private connDefault As Deklarit.Data.ReadWriteConnection

    ' Select Connection/Command/DataReader
    Private connLogSelect5 As Deklarit.Data.ReadOnlyConnection
    ''' <summary>
    ''' Paging cursor shared across ScanStartLog or ScanBy*, ScanNextLog and ScanEndLog; it
    ''' stays open between those calls and is released only by ScanEndLog.
    ''' </summary>
    Private cmLogSelect5 As Deklarit.Data.ReadOnlyCommand
    ''' <summary>
    ''' Open reader for the paging cursor; ScanNextLog advances it one row at a time and
    ''' ScanLoadLog copies the current row into rowLog.
    ''' </summary>
    Private LogSelect5 As IDataReader


    ' Gx_mode
    '--------

    Private Gx_mode As StatementType
    ''' <summary>
    ''' Holds Gx_mode while a nested step sets it temporarily, so the caller's mode can be
    ''' restored afterwards.
    ''' </summary>
    Private sMode39 As StatementType


    ' Dataset
    '--------
    ''' <summary>
    ''' LogDataSet used when loading data
    ''' </summary>
    Public LogSet As LogDataSet


    ' Current Row
    '------------

    ''' <summary>
    ''' LogRow member
    ''' </summary>
    Public rowLog As LogDataSet.LogRow

    ' Original key fields
    '--------------------

    Private m__fldLogDateTimeOriginal As Object
    ''' <summary>
    ''' Together with the three fields around it, this holds the values the row had when it was
    ''' read. CheckOptimisticConcurrencyLog compares them with the database before any update or
    ''' delete.
    ''' </summary>
    Private m__fldLogDescriptionOriginal As Object
    ''' <summary>
    ''' Compared with Equals against the database Int32, so it must hold a boxed Integer once
    ''' ReadRowLog has run.
    ''' </summary>
    Private m__fldLogTypeIDOriginal As Object
    ''' <summary>
    ''' Same role as the log type original, for the employee key.
    ''' </summary>
    Private m__EmployeeIDOriginal As Object


    ' Current transaction
    '--------------------

    ''' <summary>
    ''' Current transaction
    ''' </summary>
    Public daCurrentTransaction As IDbTransaction

    ''' <summary>
    ''' Current transaction
    ''' </summary>
    Public Property Transaction() As IDbTransaction
        Get
            ' Returns the transaction Update passes to GetReadWriteConnection; Initialize may
            ' fill it from the thread's named data slot when nothing was set.
            Return daCurrentTransaction
        End Get
        Set(ByVal Value As IDbTransaction)
            ' Set this before Update so the adapter's writes join a transaction the caller
            ' already owns.
            daCurrentTransaction = Value
        End Set
    End Property

    ''' <summary>
    ''' Initializes the members and creates the DataStore
    ''' </summary>
    ''' <remarks>
    ''' Two initializaions are necessary. First to make null reference 
    ''' exceptions not occurr. Second to set the AppConfig connection string
    ''' independent of the providers not knowing about AppConfig.
    ''' </remarks>
    Private Sub InitializeMembers()
        ' Replaced by the caller's dataset in every fill method; this instance only keeps
        ' LogSet non-null until then.
        LogSet = New LogDataSet()

        ' Initialize must run before any lookup because it loads the resource manager used for
        ' error messages and resets RcdFound39 and the original-value fields.
        Initialize()

        ' create the DataStore with AppConfig Connectionstring
        dsDefault = New Deklarit.Data.DataStore(New Deklarit.Data.SqlServerHandler(), Configuration.ConnectionString)

    End Sub


    ''' <summary>
    ''' LogDataAdapter constructor
    ''' </summary>
Public Sub New()
        ' Creates nothing else; every public data method calls InitializeMembers itself, so
        ' the DataStore and row state are fresh per call.
        MyBase.New()
    End Sub

#End Region


#Region " MissingSchemaAction & MissingMappingAction "
    '------------------------------------------------------

    ''' <summary>
    ''' MissingMappingAction property
    ''' </summary>
Public Property MissingMappingAction() As MissingMappingAction Implements IDataAdapter.MissingMappingAction
        Get
            ' Always reports Passthrough; the setter discards any value.
            Return Data.MissingMappingAction.Passthrough
        End Get
        Set(ByVal Value As MissingMappingAction)
        End Set
    End Property

    ''' <summary>
    ''' MissingSchemaAction property
    ''' </summary>
Public Property MissingSchemaAction() As MissingSchemaAction Implements IDataAdapter.MissingSchemaAction
        Get
            ' Always reports Ignore; the setter discards any value.
            Return Data.MissingSchemaAction.Ignore
        End Get
        Set(ByVal Value As MissingSchemaAction)
        End Set
    End Property

    ''' <summary>
    ''' TableMappings property
    ''' </summary>
    Public ReadOnly Property TableMappings() As ITableMappingCollection Implements IDataAdapter.TableMappings
        Get
            ' A new empty collection is built on each access, so mappings added to it are not
            ' kept.
            Return New Data.Common.DataTableMappingCollection()
        End Get
    End Property

    ''' <summary>
    ''' FillSchema method implementation.
    ''' </summary>
    Public Overridable Function FillSchema(ByVal dataSet As DataSet, ByVal schemaType As SchemaType) As DataTable() Implements IDataAdapter.FillSchema

        Dim result As DataTable() = New DataTable(dataSet.Tables.Count - 1) {}
        dataSet.Tables.CopyTo(result, 0)
        Return result

    End Function

#End Region


#Region " FillDataSet "
    '----------------------

    Public Overridable Overloads Function Fill(ByVal dataSet As LogDataSet, ByVal dataRecord As IDataRecord) As Integer
        ' Only the fldLogID column of the record is used; CLng converts it, so a DBNull or
        ' non-numeric value throws before any database work.
        Return Fill(dataSet, CLng(dataRecord.Item("fldLogID")))
    End Function

    Public Overridable Overloads Function Fill(ByVal dataSet As LogDataSet, ByVal dataRecord As DataRow) As Integer
        ' Same as the IDataRecord overload: only fldLogID is read, and a missing row surfaces
        ' as LogNotFoundException.
        Return Fill(dataSet, CLng(dataRecord.Item("fldLogID")))
    End Function

    ''' <summary>
    ''' Fill method by Primary Key(s)
    ''' </summary>
    ''' <remarks>
    ''' This method can also be used to test if data exists in the database
    ''' </remarks>
    Public Overridable Function FillByfldLogID(ByVal dataSet As LogDataSet, ByVal fldLogID As Long) As Boolean

        ' Builds a new DataStore for this call; the finally block below disposes it through
        ' Cleanup.
        InitializeMembers()
        LogSet = dataSet
        ' The new row is detached and only carries the key for GetByPrimaryKey; it is added to
        ' the table only when a match is found.
        rowLog = LogSet.Log.NewLogRow()
        rowLog.fldLogID = fldLogID

        Try
            ' Runs the key lookup and, when RcdFound39 becomes 1, adds rowLog to LogSet.Log
            ' together with its type description and employee names.
            LoadTableLog()
            ' Marks the loaded row Unchanged, so a later Update on this dataset does not
            ' insert it again.
            If RcdFound39 = 1 Then
                rowLog.AcceptChanges()
            End If
        Finally
            ' Disposing the DataStore in finally also releases it when the lookup throws.
            Cleanup()
        End Try

        ' Return False if the data does not exist
        If RcdFound39 = 0 Then
' RcdFound39 is 0 when GetByPrimaryKey found no row; the dataset is then left without a
' row for this key.
Return false
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Fill method by Primary Key(s)
    ''' </summary>
    ''' <exception cref="LogNotFoundException">
    ''' Thrown when data is not found in database
    ''' </exception>
    Public Overridable Overloads Function Fill(ByVal dataSet As LogDataSet, ByVal fldLogID As Long) As Integer

        ' A missing row becomes an exception here, while FillByfldLogID reports it as False.
        If FillByfldLogID(dataSet, fldLogID) = False Then
            ' The message is the "inex" resource formatted with the table name "Log".
            Throw New RALBETO.LogDataAdapter.LogNotFoundException(String.Format(CultureInfo.InvariantCulture, resourceManager.GetString("inex"), "Log"))
        End If

        ' Returns 1, the one row loaded.
        Return 1

    End Function


    ''' <summary>
    ''' Fill method implementation. Returns all rows
    ''' </summary>
    Public Overridable Overloads Function Fill(ByVal dataSet As LogDataSet) As Integer

        ' Check first if fill consults only one row
        If Not fillDataParameters Is Nothing AndAlso Not fillDataParameters(0).Value Is Nothing Then
            ' Only the first fill parameter is used; its Value is turned into text and parsed
            ' as Int64, so the parameter must hold a numeric id.
            Return Fill(dataSet, Int64.Parse(fillDataParameters(0).Value.ToString()))
        Else
            Try
                ' Setup sits inside Try here, so Cleanup in finally also runs if
                ' InitializeMembers itself fails.
                InitializeMembers()
                LogSet = dataSet
                Dim rowsBefore As Integer = dataSet.Log.Rows.Count

                ' startRow 0 with maxRows -1 selects every row that has a matching LogType and
                ' Employee, ordered by fldLogID.
                LoadChildLog(0, -1)
                ' Loaded rows become Unchanged, so they are not treated as inserts by a later
                ' Update.
                dataSet.AcceptChanges()
                Return dataSet.Log.Rows.Count - rowsBefore
            Finally
                Cleanup()
            End Try
        End If

    End Function


    ''' <summary>
    ''' Fill method by Index 
    ''' </summary>
    Public Overridable Function FillByfldLogTypeID(ByVal dataSet As LogDataSet, ByVal fldLogTypeID As Int32) As Integer

        ' Like the other fills, each call starts with a new DataStore that Cleanup disposes
        ' afterwards.
        InitializeMembers()
        LogSet = dataSet
        ' This detached row only carries the filter value; ScanByfldLogTypeID reads its
        ' fldLogTypeID as the query parameter and the first result then overwrites the same
        ' row.
        rowLog = LogSet.Log.NewLogRow()
        rowLog.fldLogTypeID = fldLogTypeID

        Try
            ' Load Child with no startRow and no maxRows. (Default behaviour)
            LoadByfldLogTypeID(0, -1)
            ' Accepting changes keeps the filled rows from reaching Update as Added.
            dataSet.AcceptChanges()
        Finally
            Cleanup()
        End Try

        ' Always returns 0; use GetRecordCountByfldLogTypeID for a count.
        Return 0

    End Function

    ''' <summary>
    ''' Fill method by Index with Start Row and Max Rows
    ''' </summary>
    Public Overridable Function FillPageByfldLogTypeID(ByVal dataSet As LogDataSet, ByVal fldLogTypeID As Int32, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer

        ' Same flow as FillByfldLogTypeID, but the scan receives the page window instead of 0
        ' and -1.
        InitializeMembers()
        LogSet = dataSet
        ' The filter value travels to the scan through this detached row's fldLogTypeID
        ' column.
        rowLog = LogSet.Log.NewLogRow()
        rowLog.fldLogTypeID = fldLogTypeID

        Try
            ' Load Child with startRow and maxRows
            LoadByfldLogTypeID(startRow, maxRows)
            ' Accepting here makes the page's rows Unchanged.
            dataSet.AcceptChanges()
        Finally
            Cleanup()
        End Try

        ' Always returns 0, whatever the number of rows loaded.
        Return 0

    End Function

    ''' <summary>
    ''' GetRecordCountByfldLogTypeID() Implementation.
    ''' </summary>
    Public Overridable Function GetRecordCountByfldLogTypeID(ByVal fldLogTypeID As Int32) As Integer

        ' Cleanup follows this count, as it does the fill methods.
        InitializeMembers()
        ' The count comes from the Log table alone, while the fills inner-join LogType and
        ' Employee; a log row whose type or employee is missing is counted here but never
        ' filled.
        Try
            Return GetInternalRecordCountByfldLogTypeID(fldLogTypeID)
        Finally
            Cleanup()
        End Try

    End Function


    ''' <summary>
    ''' Count rows by Index 
    ''' </summary>
    Private Function GetInternalRecordCountByfldLogTypeID(ByVal fldLogTypeID As Int32) As Integer

        ' Uses the shared connLogSelect1 and cmLogSelect1 fields, which are closed again
        ' before this method returns.
        connLogSelect1 = dsDefault.GetReadOnlyConnection()
        ' NOLOCK reads without waiting on writers, so the count can include rows from
        ' uncommitted transactions.
        cmLogSelect1 = connLogSelect1.GetCommand("SELECT COUNT(*) FROM [Log] (NOLOCK) WHERE [fldLogTypeID] = @fldLogTypeID ", False)

        ' The parameter is added only when the command has none yet, so a command handed back
        ' with its parameter already in place is not given a duplicate.
        If cmLogSelect1.IDbCommand.Parameters.Count = 0 Then
            cmLogSelect1.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@fldLogTypeID", SqlDbType.Int))
        End If

        ' Index 0 is the @fldLogTypeID parameter added just above.
        cmLogSelect1.SetParameter(0, fldLogTypeID)

        ' The result is read straight away with IsDBNull(0), which relies on FetchData leaving
        ' the reader positioned on the single COUNT row.
        LogSelect1 = cmLogSelect1.FetchData()

        Dim iCount As Integer
        If LogSelect1.IsDBNull(0) Then
            ' A DBNull count is mapped to 0, so an empty match returns 0 either way.
            iCount = 0
        Else
            ' COUNT(*) yields an int in SQL Server, so GetInt32 matches the column type.
            iCount = LogSelect1.GetInt32(0)
        End If


        ' The reader is closed before its connection is returned to the DataStore.
        LogSelect1.Close()
        dsDefault.CloseConnection(connLogSelect1)

        ' Example: three Log rows with fldLogTypeID 5 give 3, even if one of them has no
        ' Employee match and so would not appear in FillByfldLogTypeID.
        Return iCount

    End Function

    ''' <summary>
    ''' Fill method by Index 
    ''' </summary>
    Public Overridable Function FillByEmployeeID(ByVal dataSet As LogDataSet, ByVal employeeID As Int32) As Integer

        ' A new DataStore is built here and released by Cleanup in the finally block below.
        InitializeMembers()
        LogSet = dataSet
        ' The detached row carries EmployeeID to ScanByEmployeeID and is then overwritten by
        ' the first result row.
        rowLog = LogSet.Log.NewLogRow()
        rowLog.EmployeeID = employeeID

        Try
            ' Load Child with no startRow and no maxRows. (Default behaviour)
            LoadByEmployeeID(0, -1)
            ' Accepting here keeps these rows from reaching Update as new rows.
            dataSet.AcceptChanges()
        Finally
            Cleanup()
        End Try

        ' Always returns 0, not the number of rows loaded.
        Return 0

    End Function

    ''' <summary>
    ''' Fill method by Index with Start Row and Max Rows
    ''' </summary>
    Public Overridable Function FillPageByEmployeeID(ByVal dataSet As LogDataSet, ByVal employeeID As Int32, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer

        ' Same flow as FillByEmployeeID, but with a page window.
        InitializeMembers()
        LogSet = dataSet
        ' The employee filter reaches the scan through this row's EmployeeID column.
        rowLog = LogSet.Log.NewLogRow()
        rowLog.EmployeeID = employeeID

        Try
            ' Load Child with startRow and maxRows
            LoadByEmployeeID(startRow, maxRows)
            ' The page's rows become Unchanged once loaded.
            dataSet.AcceptChanges()
        Finally
            Cleanup()
        End Try

        ' Always returns 0.
        Return 0

    End Function

    ''' <summary>
    ''' GetRecordCountByEmployeeID() Implementation.
    ''' </summary>
    Public Overridable Function GetRecordCountByEmployeeID(ByVal employeeID As Int32) As Integer

        ' Builds the DataStore that the count query needs; Cleanup disposes it.
        InitializeMembers()
        ' Counts Log rows only, without the joins used when filling, so it can exceed the
        ' number of rows FillByEmployeeID loads.
        Try
            Return GetInternalRecordCountByEmployeeID(employeeID)
        Finally
            Cleanup()
        End Try

    End Function


    ''' <summary>
    ''' Count rows by Index 
    ''' </summary>
    Private Function GetInternalRecordCountByEmployeeID(ByVal employeeID As Int32) As Integer

        ' Reuses the connLogSelect1 fields also used by the log type count; both methods open
        ' and close them within one call.
        connLogSelect1 = dsDefault.GetReadOnlyConnection()
        ' NOLOCK means uncommitted inserts or deletes by other sessions can change this count.
        cmLogSelect1 = connLogSelect1.GetCommand("SELECT COUNT(*) FROM [Log] (NOLOCK) WHERE [EmployeeID] = @EmployeeID ", False)

        ' The parameter is added only once, when the command has none.
        If cmLogSelect1.IDbCommand.Parameters.Count = 0 Then
            cmLogSelect1.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@EmployeeID", SqlDbType.Int))
        End If

        ' Index 0 is the @EmployeeID parameter.
        cmLogSelect1.SetParameter(0, employeeID)

        ' The count row is read right away, which relies on FetchData leaving the reader on
        ' it.
        LogSelect1 = cmLogSelect1.FetchData()

        Dim iCount As Integer
        If LogSelect1.IsDBNull(0) Then
            ' A DBNull count is reported as 0.
            iCount = 0
        Else
            ' COUNT(*) is an int, so it is read with GetInt32.
            iCount = LogSelect1.GetInt32(0)
        End If


        ' The reader is closed first, then the connection goes back to the DataStore.
        LogSelect1.Close()
        dsDefault.CloseConnection(connLogSelect1)

        ' Example: an employee with two log rows gives 2.
        Return iCount

    End Function

    ''' <summary>
    ''' Fill method implementation. Returns all rows
    ''' </summary>
    Public Overridable Overloads Function Fill(ByVal dataSet As System.Data.DataSet) As Integer Implements IDataAdapter.Fill, ILogDataAdapter.Fill
        ' TryCast yields Nothing for any other DataSet type, which chooses the merge path
        ' below.
        LogSet = TryCast(dataSet, LogDataSet)

        ' A typed LogDataSet is filled in place through the strongly typed overload.
        If Not LogSet Is Nothing Then
            ' Calls the LogDataSet overload, which resets members and disposes the DataStore
            ' itself.
            Return Fill(LogSet)
        End If
        ' A plain DataSet is filled through a temporary LogDataSet first.
        LogSet = New LogDataSet()
        ' Loads all rows, or the single keyed row when fillDataParameters has been set.
        Dim rowsLoaded As Integer = Fill(LogSet)
        ' Merge copies the Log table and its rows into the caller's dataset, adding schema the
        ' target lacks.
        dataSet.Merge(LogSet)
        ' Returns the number of rows loaded, on both paths.
        Return rowsLoaded
    End Function

#End Region


#Region " FillPage DataSet "
    '-------------------------------------
    ''' <summary>
    ''' Fill method implementation. Returns a page of rows
    ''' </summary>
    Public Overridable Function FillPage(ByVal dataSet As LogDataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer Implements ILogDataAdapter.FillPage

        ' A new DataStore for this call; Cleanup disposes it in the finally block.
        InitializeMembers()
        ' Rows are added straight into the caller's dataset.
        LogSet = dataSet

        Try
            ' Load Child with startRow and maxRows
            LoadChildLog(startRow, maxRows)
            ' The page's rows are accepted so they stay Unchanged.
            dataSet.AcceptChanges()
        Finally
            Cleanup()
        End Try

        ' Always returns 0.
        Return 0

    End Function

#End Region


#Region " GetRecordCount "
    '--------------------------
    ''' <summary>
    ''' GetRecordCount() implementation.
    ''' </summary>
    Public Overridable Function GetRecordCount() As Integer

        ' Creates the DataStore that the count query uses.
        InitializeMembers()
        ' Counts every Log row, including rows that the joined fills would skip.
        Try
            Return GetInternalRecordCount()
        Finally
            Cleanup()
        End Try

    End Function


    ''' <summary>
    ''' Count all rows
    ''' </summary>
    Private Function GetInternalRecordCount() As Integer

        ' Uses its own connLogSelect2 fields so that it does not share state with the filtered
        ' counts.
        connLogSelect2 = dsDefault.GetReadOnlyConnection()
        ' NOLOCK lets this count include uncommitted rows from other sessions.
        cmLogSelect2 = connLogSelect2.GetCommand("SELECT COUNT(*) FROM [Log] (NOLOCK) ", False)

        ' The reader is taken as already on the single result row, as the IsDBNull(0) read
        ' below requires.
        LogSelect2 = cmLogSelect2.FetchData()

        Dim iCount As Integer
        If LogSelect2.IsDBNull(0) Then
            ' A DBNull count becomes 0.
            iCount = 0
        Else
            ' COUNT(*) returns an int, read with GetInt32.
            iCount = LogSelect2.GetInt32(0)
        End If


        ' The reader is closed before the connection goes back to the DataStore.
        LogSelect2.Close()
        dsDefault.CloseConnection(connLogSelect2)

        ' Example: an empty Log table gives 0.
        Return iCount

    End Function


#End Region


#Region " GetFillParameters "
    '---------------------------

    Public fillDataParameters() As SqlClient.SqlParameter


    ''' <summary>
    ''' The first call creates a single BigInt parameter named fldLogID; Fill(LogDataSet) then
    ''' takes a non-null array as a request for that one row.
    ''' </summary>
    Public Overridable Function GetFillParameters() As IDataParameter() Implements IDataAdapter.GetFillParameters

        ' The array is created only once and then returned as the same instance, so a caller
        ' can set its Value before calling Fill.
        If fillDataParameters Is Nothing Then
            Dim paramfldLogID As SqlClient.SqlParameter = New SqlClient.SqlParameter("fldLogID", SqlDbType.BigInt)
            ' This parameter is created without a Value.
            fillDataParameters = New SqlClient.SqlParameter() {paramfldLogID}
        End If
        ' A caller that sets Value on this parameter changes what Fill(LogDataSet) loads.
        Return fillDataParameters

    End Function

#End Region


#Region " Update "
    '------------------

    ''' <summary>
    ''' Update method implementation.
    ''' <param name="dataSet">The DataSet to update</param>
    ''' <remarks>Start the recursive update at parent level</remarks>
    ''' </summary>
    Public Overridable Function Update(ByVal dataSet As System.Data.DataSet) As Integer Implements IDataAdapter.Update, ILogDataAdapter.Update
        Dim typedSet As LogDataSet = DirectCast(dataSet, LogDataSet)
        ' Builds a new DataStore; Cleanup in the finally block disposes it after commit or
        ' rollback.
        InitializeMembers()

        ' Passing daCurrentTransaction lets the read-write connection join a transaction
        ' supplied by the caller or found in the thread slot by Initialize.
        connDefault = dsDefault.GetReadWriteConnection(daCurrentTransaction)

        ' DirectCast throws InvalidCastException for any other DataSet type, so only a Nothing
        ' argument reaches the ArgumentException below.
        LogSet = typedSet

        If (Not LogSet Is Nothing) Then

            Try
                ' One transaction covers every row of this call: either all inserts, updates
                ' and deletes commit, or all roll back together.
                connDefault.BeginTransaction()

                ' Rows are processed in table order, and each one in turn becomes rowLog for
                ' the insert, update or delete helpers.
                For Each LogSetrowLog As LogDataSet.LogRow In LogSet.Log
                    rowLog = LogSetrowLog
                    ' Only rows the Deklarit helper reports as changed are sent to the
                    ' database; Unchanged rows are skipped.
                    If Deklarit.Data.Helpers.IsRowChanged(rowLog) Then

                        ' Read row for old values
                        ReadRowLog()
                        ' Added rows are tested first, so a row is never both inserted and
                        ' deleted in one pass.
                        If rowLog.RowState = DataRowState.Added Then
                            ' Process Inserted rows
                            InsertLog()
                        ElseIf _Gxremove Then
                            ' Process Deleted rows
                            Delete()
                        Else
                            ' Process Changed rows
                            UpdateLog()
                        End If

                    End If
                Next

                ' Commits only once every changed row has been written without an exception.
                connDefault.Commit()
                ' Rows are accepted after Commit; when any row throws, the catch rolls back
                ' and the dataset keeps its pending changes, so the same Update can be tried
                ' again.
                dataSet.AcceptChanges()

            Catch ex As Exception
                ' Rollback also undoes rows written before the failing one, but fldLogID
                ' values already copied into inserted rows stay in the dataset.
                connDefault.Rollback()
                ' The exception goes to the caller after the rollback, and Cleanup still runs
                ' in the finally block.
                Throw ex
            Finally
                ' Runs after commit and after rollback alike.
                Cleanup()
            End Try

        Else
            ' The message comes from the "nulldset" resource.
            Cleanup()
            Throw New ArgumentException(resourceManager.GetString("nulldset"))
        End If
        ' Always returns 0, not the number of rows written.
        Return 0
    End Function

#End Region


#Region " Load table Log "
    '---------------------------

    ''' <summary>
    ''' Load Log rows into the dataSet (recursive)
    ''' </summary>
    Private Sub LoadTableLog()

        ' Reads the row whose fldLogID is already set on rowLog, and sets RcdFound39 to 1 or
        ' 0.
        GetByPrimaryKey()
        ' The row is added only when the key was found, so a miss leaves the dataset
        ' unchanged.
        If RcdFound39 = 1 Then
            ' By this point GetByPrimaryKey has also filled the description and name columns
            ' through LoadLog.
            AddRowLog()
        End If

    End Sub

    ''' <summary>
    ''' Load Log rows into the dataSet (recursive)
    ''' </summary>
    Private Sub LoadRowLog()

        ' Adds the current scan row; LoadDataLog then creates a new rowLog for the next
        ' record.
        AddRowLog()

    End Sub

    ''' <summary>
    ''' Read data out of the row for Log
    ''' </summary>
    Private Sub ReadRowLog()

        ' The statement kind comes from the DataRow state, for example Added becomes Insert,
        ' and so decides the mode the concurrency check and events see.
        Gx_mode = Deklarit.Utils.Mode.FromRowState(rowLog.RowState)


        ' A deleted DataRow throws when its current values are written, so the timestamp is
        ' adjusted only for rows that are not deleted.
        If Not rowLog.RowState = DataRowState.Deleted Then
            ' ResetMillisecondsObject is applied to the current value before it is written
            ' and, for Added rows, before it is captured as the original below.
            rowLog("fldLogDateTime") = ResetMillisecondsObject(rowLog("fldLogDateTime"))
        End If


        ' Added rows have no Original version in ADO.NET, so their current values stand in as
        ' originals.
        If Not rowLog.RowState = DataRowState.Added Then
            ' Original versions are what the row held when it was loaded or last accepted;
            ' CheckOptimisticConcurrencyLog compares these four with the database.
            m__fldLogDateTimeOriginal = rowLog("fldLogDateTime", DataRowVersion.Original)
            m__fldLogDescriptionOriginal = rowLog("fldLogDescription", DataRowVersion.Original)
            m__fldLogTypeIDOriginal = rowLog("fldLogTypeID", DataRowVersion.Original)
            m__EmployeeIDOriginal = rowLog("EmployeeID", DataRowVersion.Original)
        Else
            ' For inserts these values are captured but not compared, because the concurrency
            ' check skips Insert mode.
            m__fldLogDateTimeOriginal = rowLog("fldLogDateTime")
            m__fldLogDescriptionOriginal = rowLog("fldLogDescription")
            m__fldLogTypeIDOriginal = rowLog("fldLogTypeID")
            m__EmployeeIDOriginal = rowLog("EmployeeID")
        End If

        ' The row state is read once here; the delete branch of Update relies on this flag and
        ' not on the row state itself.
        _Gxremove = (rowLog.RowState = DataRowState.Deleted)
        If _Gxremove Then
            ' A deleted DataRow throws on reads of its current values, so a clone built from
            ' its original values becomes rowLog for Delete to read the key and columns from.
            rowLog = CType(CloneOriginalDataRow(rowLog), LogDataSet.LogRow)
        End If

    End Sub

    ''' <summary>
    ''' Fills the type description and employee names of a row loaded by key; when a lookup
    ''' finds no match, those columns are left untouched and no exception is raised.
    ''' </summary>
    Private Sub LoadLog()

        Dim cmLogSelectExtended1 As Deklarit.Data.ReadOnlyCommand
        Dim cmLogSelectExtended2 As Deklarit.Data.ReadOnlyCommand
        Dim connLogSelectExtended1 As Deklarit.Data.ReadOnlyConnection
        Dim connLogSelectExtended2 As Deklarit.Data.ReadOnlyConnection
        ' Each lookup uses its own short-lived read-only connection, returned to the DataStore
        ' right after its reader is closed.
        connLogSelectExtended1 = dsDefault.GetReadOnlyConnection()
        ' NOLOCK reads the description without waiting on transactions that are writing
        ' LogType.
        cmLogSelectExtended1 = connLogSelectExtended1.GetCommand("SELECT [fldLogTypeDescription] FROM [LogType] (NOLOCK) WHERE [fldLogTypeID] = @fldLogTypeID ", False)

        ' The parameter is added once, when the command has none.
        If cmLogSelectExtended1.IDbCommand.Parameters.Count = 0 Then
            cmLogSelectExtended1.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@fldLogTypeID", SqlDbType.Int))
        End If

        ' The key comes from the row just read by GetByPrimaryKey.
        cmLogSelectExtended1.SetParameter(0, rowLog("fldLogTypeID"))

        Dim LogSelectExtended1 As IDataReader
        LogSelectExtended1 = cmLogSelectExtended1.FetchData()

        ' HasMoreRows is false when no LogType row matches, and the description then stays
        ' unset.
        If cmLogSelectExtended1.HasMoreRows Then

            ' Copies the description into the row so callers see it without a join.
            rowLog("fldLogTypeDescription") = dsDefault.Db.GetString(LogSelectExtended1, 0)
        End If

        ' The reader is closed before the connection goes back to the DataStore.
        LogSelectExtended1.Close()
        dsDefault.CloseConnection(connLogSelectExtended1)

        ' A second connection handles the employee lookup independently of the first.
        connLogSelectExtended2 = dsDefault.GetReadOnlyConnection()
        ' Reads both name columns in one query; index 0 is the first name and index 1 the last
        ' name.
        cmLogSelectExtended2 = connLogSelectExtended2.GetCommand("SELECT [EmployeeFirstName], [EmployeeLastName] FROM [Employee] (NOLOCK) WHERE [EmployeeID] = @EmployeeID ", False)

        If cmLogSelectExtended2.IDbCommand.Parameters.Count = 0 Then
            cmLogSelectExtended2.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@EmployeeID", SqlDbType.Int))
        End If

        ' The employee key comes from rowLog.
        cmLogSelectExtended2.SetParameter(0, rowLog("EmployeeID"))

        Dim LogSelectExtended2 As IDataReader
        LogSelectExtended2 = cmLogSelectExtended2.FetchData()

        ' When no Employee row matches, both name columns keep their previous values.
        If cmLogSelectExtended2.HasMoreRows Then

            rowLog("EmployeeFirstName") = dsDefault.Db.GetString(LogSelectExtended2, 0)
            rowLog("EmployeeLastName") = dsDefault.Db.GetString(LogSelectExtended2, 1)
        End If

        ' Closes the employee lookup in the same order: reader first, then connection.
        LogSelectExtended2.Close()
        dsDefault.CloseConnection(connLogSelectExtended2)

    End Sub

    ''' <summary>
    ''' Check extended keys for insert/update operations
    ''' </summary>
    ''' <exception cref="LogTypeForeignKeyNotFoundException">
    ''' Thrown when the foreign table data is not found in database
    ''' </exception>
    ''' <exception cref="EmployeeForeignKeyNotFoundException">
    ''' Thrown when the foreign table data is not found in database
    ''' </exception>
    Private Sub CheckExtendedTableLog()

        ' Unlike LoadLog, this version throws when a referenced row is missing, so an insert
        ' or update cannot store a type or employee id that has no match.
        Dim cmLogSelectExtended1 As Deklarit.Data.ReadOnlyCommand
        Dim cmLogSelectExtended2 As Deklarit.Data.ReadOnlyCommand
        Dim connLogSelectExtended1 As Deklarit.Data.ReadOnlyConnection
        Dim connLogSelectExtended2 As Deklarit.Data.ReadOnlyConnection
        ' The lookups run on read-only connections outside the write transaction, and with
        ' NOLOCK.
        connLogSelectExtended1 = dsDefault.GetReadOnlyConnection()
        ' Reads the description both to prove the type exists and to copy it into the row.
        cmLogSelectExtended1 = connLogSelectExtended1.GetCommand("SELECT [fldLogTypeDescription] FROM [LogType] (NOLOCK) WHERE [fldLogTypeID] = @fldLogTypeID ", False)

        ' The parameter is added once per command.
        If cmLogSelectExtended1.IDbCommand.Parameters.Count = 0 Then
            cmLogSelectExtended1.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@fldLogTypeID", SqlDbType.Int))
        End If

        ' The value checked is the row's current fldLogTypeID, that is the value about to be
        ' written.
        cmLogSelectExtended1.SetParameter(0, rowLog("fldLogTypeID"))

        Dim LogSelectExtended1 As IDataReader
        LogSelectExtended1 = cmLogSelectExtended1.FetchData()

        ' No matching LogType row means the foreign key would be broken.
        If Not cmLogSelectExtended1.HasMoreRows Then
            ' The reader and connection are released before the throw, since the caller cannot
            ' reach these locals.
            LogSelectExtended1.Close()
            dsDefault.CloseConnection(connLogSelectExtended1) ' Return Connection to the DataStore
            ' Update's catch then rolls back every row written so far in this call.
            Throw New LogDataAdapter.LogTypeForeignKeyNotFoundException(String.Format(CultureInfo.InvariantCulture, resourceManager.GetString("inex"), "LogType"))
        End If


        ' After the check, the description column matches the type that will be saved.
        rowLog("fldLogTypeDescription") = dsDefault.Db.GetString(LogSelectExtended1, 0)

        ' The reader is closed and the connection returned before the employee check.
        LogSelectExtended1.Close()
        dsDefault.CloseConnection(connLogSelectExtended1)

        ' The employee check uses its own read-only connection.
        connLogSelectExtended2 = dsDefault.GetReadOnlyConnection()
        ' Reads the employee's first and last name in one query.
        cmLogSelectExtended2 = connLogSelectExtended2.GetCommand("SELECT [EmployeeFirstName], [EmployeeLastName] FROM [Employee] (NOLOCK) WHERE [EmployeeID] = @EmployeeID ", False)

        ' The parameter is added once per command.
        If cmLogSelectExtended2.IDbCommand.Parameters.Count = 0 Then
            cmLogSelectExtended2.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@EmployeeID", SqlDbType.Int))
        End If

        ' The row's current EmployeeID is the value checked.
        cmLogSelectExtended2.SetParameter(0, rowLog("EmployeeID"))

        Dim LogSelectExtended2 As IDataReader
        LogSelectExtended2 = cmLogSelectExtended2.FetchData()

        ' No matching Employee row raises EmployeeForeignKeyNotFoundException.
        If Not cmLogSelectExtended2.HasMoreRows Then
            ' Released before throwing, as with the log type check.
            LogSelectExtended2.Close()
            dsDefault.CloseConnection(connLogSelectExtended2) ' Return Connection to the DataStore
            ' The message is the "inex" resource formatted with "Employee".
            Throw New LogDataAdapter.EmployeeForeignKeyNotFoundException(String.Format(CultureInfo.InvariantCulture, resourceManager.GetString("inex"), "Employee"))
        End If


        ' Copies the names so the row shows the employee that will be saved.
        rowLog("EmployeeFirstName") = dsDefault.Db.GetString(LogSelectExtended2, 0)
        rowLog("EmployeeLastName") = dsDefault.Db.GetString(LogSelectExtended2, 1)

        ' The reader and the connection are both released before returning.
        LogSelectExtended2.Close()
        dsDefault.CloseConnection(connLogSelectExtended2)

    End Sub

    ''' <summary>
    ''' Get row by Primary Key(s)
    ''' </summary>
    ''' <remarks>
    ''' This method can also be used to test if data exists in the database
    ''' </remarks>
    Private Sub GetByPrimaryKey()

        ' These locals hide the class fields of the same name, so the count cursor fields are
        ' left untouched.
        Dim cmLogSelect1 As Deklarit.Data.ReadOnlyCommand
        ' A separate read-only connection, released at the end of this method.
        Dim connLogSelect1 As Deklarit.Data.ReadOnlyConnection = dsDefault.GetReadOnlyConnection()

        ' Selects the five stored columns; the description and names come afterwards from
        ' LoadLog.
        cmLogSelect1 = connLogSelect1.GetCommand("SELECT [fldLogID], [fldLogDateTime], [fldLogDescription], [fldLogTypeID], [EmployeeID] FROM [Log] (NOLOCK) WHERE [fldLogID] = @fldLogID ", False)

        Dim LogSelect1 As IDataReader

        ' The parameter is added once, when the command has none.
        If cmLogSelect1.IDbCommand.Parameters.Count = 0 Then
            cmLogSelect1.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@fldLogID", SqlDbType.BigInt))
        End If

        ' The key was placed on rowLog by FillByfldLogID before this call.
        cmLogSelect1.SetParameter(0, rowLog("fldLogID"))

        LogSelect1 = cmLogSelect1.FetchData()

        ' HasMoreRows reports whether a row with this key exists; it sets RcdFound39, which
        ' FillByfldLogID turns into its True or False result.
        If cmLogSelect1.HasMoreRows Then
            RcdFound39 = 1

            ' Column indexes follow the SELECT list: 0 fldLogID, 1 fldLogDateTime, 2
            ' fldLogDescription, 3 fldLogTypeID, 4 EmployeeID.
            rowLog("fldLogID") = dsDefault.Db.GetInt64(LogSelect1, 0)

            rowLog("fldLogDateTime") = dsDefault.Db.GetDateTime(LogSelect1, 1)

            rowLog("fldLogDescription") = dsDefault.Db.GetString(LogSelect1, 2)

            rowLog("fldLogTypeID") = dsDefault.Db.GetInt32(LogSelect1, 3)

            rowLog("EmployeeID") = dsDefault.Db.GetInt32(LogSelect1, 4)

            ' Backup original mode and load extended table
            sMode39 = Gx_mode
            ' The mode must change to select for the FillMode method to work
            Gx_mode = StatementType.Select
            ' Fills the type description and employee names for the row just read.
            LoadLog()
            ' Puts back the mode that was saved before the lookup.
            Gx_mode = sMode39
        Else
            ' A miss leaves the row's other columns as they were and tells the caller not to
            ' add the row.
            RcdFound39 = 0
        End If
        ' The reader is closed before its connection is returned.
        LogSelect1.Close()
        dsDefault.CloseConnection(connLogSelect1) ' Return Connection to the DataStore

    End Sub

    ''' <summary>
    ''' Check for optimistic concurrency.
    ''' </summary>
    ''' <exception cref="LogDataLockedException">
    ''' Thrown when a concurrency error occurred while trying to update 
    ''' the row.
    ''' </exception>
    ''' <exception cref="LogDataChangedException">
    ''' Thrown when the row is already updated by another client in the 
    ''' database. Concurrency error.
    ''' </exception>
    Private Sub CheckOptimisticConcurrencyLog()

        ' These locals hide the paging cursor fields, so a concurrency check does not disturb
        ' a scan.
        Dim cmLogSelect5 As Deklarit.Data.ReadWriteCommand
        ' The reader is local as well, and is closed on every path below.
        Dim LogSelect5 As IDataReader

        ' Insert mode skips the check entirely, since a new row has nothing in the database to
        ' compare against.
        If Gx_mode <> StatementType.Insert Then
            ' The read runs on the write connection inside the transaction with UPDLOCK, so
            ' the row stays locked against other writers until commit or rollback.
            cmLogSelect5 = connDefault.GetCommand("SELECT [fldLogID], [fldLogDateTime], [fldLogDescription], [fldLogTypeID], [EmployeeID] FROM [Log] (UPDLOCK) WHERE [fldLogID] = @fldLogID ", False)

            ' The parameter is added once, when the command has none.
            If cmLogSelect5.IDbCommand.Parameters.Count = 0 Then
                cmLogSelect5.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@fldLogID", SqlDbType.BigInt))
            End If

            ' For deleted rows rowLog is the clone built from original values, so this key is
            ' the one loaded.
            cmLogSelect5.SetParameter(0, rowLog("fldLogID"))

            LogSelect5 = cmLogSelect5.FetchData()
            ' Locked means the row could not be locked for this read.
            If (cmLogSelect5.Locked) Then
                ' The reader is closed before throwing.
                LogSelect5.Close()
                ' The message is the "lock" resource formatted with "Log".
                Throw New LogDataAdapter.LogDataLockedException(String.Format(CultureInfo.InvariantCulture, resourceManager.GetString("lock"), "Log"))
            End If

            ' The row counts as changed when it is gone or any of its four columns differs
            ' from the Original values. Example: the value loaded was 3 and another session
            ' saved 4, so Equals fails and LogDataChangedException is raised.
            If (cmLogSelect5.HasMoreRows = False) OrElse _
                Not (ObjectDateTimeEquals(m__fldLogDateTimeOriginal, dsDefault.Db.GetDateTime(LogSelect5, 1))) OrElse _
                Not (ObjectStringEquals(m__fldLogDescriptionOriginal, dsDefault.Db.GetString(LogSelect5, 2))) OrElse _
                Not (m__fldLogTypeIDOriginal.Equals(dsDefault.Db.GetInt32(LogSelect5, 3))) OrElse _
                Not (m__EmployeeIDOriginal.Equals(dsDefault.Db.GetInt32(LogSelect5, 4))) Then

                ' The reader is closed before throwing, so the connection can still be rolled
                ' back.
                LogSelect5.Close()
                ' The message is the "waschg" resource formatted with "Log".
                Throw New LogDataAdapter.LogDataChangedException(String.Format(CultureInfo.InvariantCulture, resourceManager.GetString("waschg"), "Log"))
            End If
            ' When every value matches, the UPDLOCK taken above stays in place until the
            ' transaction ends.
            LogSelect5.Close()

        End If


    End Sub

    ''' <summary>
    ''' Insert row in database
    ''' </summary>
    ''' <exception cref="LogTypeForeignKeyNotFoundException">
    ''' Thrown when the foreign table data is not found in database
    ''' </exception>
    ''' <exception cref="EmployeeForeignKeyNotFoundException">
    ''' Thrown when the foreign table data is not found in database
    ''' </exception>
    Private Sub InsertLog()

        ' Checks both foreign keys and copies the description and names into the row before
        ' anything is written.
        CheckExtendedTableLog()
        ' Gx_mode is Insert here, so this call returns without touching the database.
        CheckOptimisticConcurrencyLog()

        ' Raises LogUpdating while the row can still be edited: the parameters below are read
        ' from rowLog afterwards, so a handler's changes to its columns are written.
        AfterConfirmLog()

        Dim cmLogInsert As Deklarit.Data.ReadWriteCommand
        ' The batch inserts the row and then selects SCOPE_IDENTITY(), which returns the
        ' identity created in this scope, not one made by a trigger.
        cmLogInsert = connDefault.GetCommand("INSERT INTO [Log] ([fldLogDateTime], [fldLogDescription], [fldLogTypeID], [EmployeeID]) VALUES (@fldLogDateTime, @fldLogDescription, @fldLogTypeID, @EmployeeID); SELECT SCOPE_IDENTITY()", False)

        ' The parameter list is built once per command; the order must match the SetParameter
        ' indexes below.
        If cmLogInsert.IDbCommand.Parameters.Count = 0 Then
            cmLogInsert.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@fldLogDateTime", SqlDbType.DateTime))
            ' Descriptions are sent as VarChar with size 1000.
            cmLogInsert.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@fldLogDescription", SqlDbType.VarChar, 1000))
            cmLogInsert.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@fldLogTypeID", SqlDbType.Int))
            cmLogInsert.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@EmployeeID", SqlDbType.Int))
        End If

        ' The date goes through SetParameterDateTimeObject instead of SetParameter.
        cmLogInsert.SetParameterDateTimeObject(0, rowLog("fldLogDateTime"))
        cmLogInsert.SetParameter(1, rowLog("fldLogDescription"))
        cmLogInsert.SetParameter(2, rowLog("fldLogTypeID"))
        cmLogInsert.SetParameter(3, rowLog("EmployeeID"))

        Dim identityReader As IDataReader
        ' The reader's first column holds the new identity value.
        identityReader = cmLogInsert.FetchData()
        ' SCOPE_IDENTITY() returns numeric, hence GetDecimal before the Int64 conversion.
        ' Example: the decimal 42 becomes fldLogID 42 in the row.
        rowLog.fldLogID = Convert.ToInt64(identityReader.GetDecimal(0))
        ' The reader is closed before any other command on this connection.
        identityReader.Close()

        If cmLogInsert.DupKey Then
        End If

        ' LogUpdated carries the row with its new fldLogID set.
        OnLogUpdated(New LogEventArgs(rowLog, StatementType.Insert))
        EndLevelLog()

    End Sub

    ''' <summary>
    ''' Update row in database
    ''' </summary>
    ''' <exception cref="LogTypeForeignKeyNotFoundException">
    ''' Thrown when the foreign table data is not found in database
    ''' </exception>
    ''' <exception cref="EmployeeForeignKeyNotFoundException">
    ''' Thrown when the foreign table data is not found in database
    ''' </exception>
    ''' <exception cref="LogDataLockedException">
    ''' Thrown when a concurrency error occurred while trying to update 
    ''' the row.
    ''' </exception>
    ''' <exception cref="LogDataChangedException">
    ''' Thrown when the row is already updated by another client in the 
    ''' database. Concurrency error.
    ''' </exception>
    Private Sub UpdateLog()

        ' Checks the new foreign key values and refreshes the description and name columns to
        ' match them.
        CheckExtendedTableLog()
        ' Locks the row and raises an exception when it is gone or was changed since it was
        ' loaded.
        CheckOptimisticConcurrencyLog()

        ' LogUpdating handlers can still change the row's columns; the adapter never reads Row
        ' back from the event args, so only changes to the row object itself are written.
        AfterConfirmLog()

        ' Every column is written back, keyed by fldLogID.
        Dim cmLogUpdate As Deklarit.Data.ReadWriteCommand = connDefault.GetCommand("UPDATE [Log] SET [fldLogDateTime]=@fldLogDateTime, [fldLogDescription]=@fldLogDescription, [fldLogTypeID]=@fldLogTypeID, [EmployeeID]=@EmployeeID  WHERE [fldLogID] = @fldLogID", False)

        ' Five parameters, in the same order as the indexes below; the key comes last.
        If cmLogUpdate.IDbCommand.Parameters.Count = 0 Then
            cmLogUpdate.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@fldLogDateTime", SqlDbType.DateTime))
            cmLogUpdate.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@fldLogDescription", SqlDbType.VarChar, 1000))
            cmLogUpdate.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@fldLogTypeID", SqlDbType.Int))
            cmLogUpdate.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@EmployeeID", SqlDbType.Int))
            cmLogUpdate.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@fldLogID", SqlDbType.BigInt))
        End If


        ' The date is set through SetParameterDateTimeObject.
        cmLogUpdate.SetParameterDateTimeObject(0, rowLog("fldLogDateTime"))
        cmLogUpdate.SetParameter(1, rowLog("fldLogDescription"))
        cmLogUpdate.SetParameter(2, rowLog("fldLogTypeID"))
        cmLogUpdate.SetParameter(3, rowLog("EmployeeID"))
        ' Index 4 is @fldLogID, the WHERE key.
        cmLogUpdate.SetParameter(4, rowLog("fldLogID")) ' WHERE part

        ' Execute the statement
        cmLogUpdate.ExecuteStmt()

        ' Raised after the statement has run, but before the transaction commits.
        OnLogUpdated(New LogEventArgs(rowLog, StatementType.Update))
        EndLevelLog()

    End Sub

    ''' <summary>
    ''' Delete row in database
    ''' </summary>
    ''' <exception cref="LogDataChangedException">
    ''' Thrown when the row is already deleted by another client in the 
    ''' database. Concurrency error.
    ''' </exception>
    Private Sub Delete()

        ' Set here, so the concurrency check runs even when ReadRowLog mapped the state
        ' differently.
        Gx_mode = StatementType.Delete

        ' Runs before anything is deleted: a row that is missing or was changed raises
        ' LogDataChangedException, and the row keeps its UPDLOCK.
        CheckOptimisticConcurrencyLog()
        ' Only fills the description and names for the event's row; unlike
        ' CheckExtendedTableLog it does not throw when a lookup misses.
        OnDeleteControlsLog() ' Check extended table references
        ' Raises LogUpdating in Delete mode before the DELETE runs.
        AfterConfirmLog()

        ' Deletes by key alone; the concurrency check above has already compared the other
        ' columns.
        Dim cmLogDelete As Deklarit.Data.ReadWriteCommand = connDefault.GetCommand("DELETE FROM [Log]  WHERE [fldLogID] = @fldLogID", False)

        ' The parameter is added once, when the command has none.
        If cmLogDelete.IDbCommand.Parameters.Count = 0 Then
            cmLogDelete.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@fldLogID", SqlDbType.BigInt))
        End If

        ' Applies the Deklarit NoRowsFound error mask to this DELETE command.
        cmLogDelete.ErrorMask = Deklarit.Data.ErrorMask.NoRowsFound

        ' Set bulk parameters
        cmLogDelete.SetParameter(0, rowLog("fldLogID"))

        ' Execute the statement
        cmLogDelete.ExecuteStmt()


        ' LogUpdated sees the row before rowLog.Delete() changes its state.
        OnLogUpdated(New LogEventArgs(rowLog, StatementType.Delete))

        ' Calls DataRow.Delete on rowLog, which at this point is the clone ReadRowLog made.
        rowLog.Delete()

        ' The mode is saved and then restored around EndLevelLog.
        sMode39 = Gx_mode
        Gx_mode = StatementType.Delete
        EndLevelLog()
        Gx_mode = sMode39

    End Sub


    ''' <summary>
    ''' Runs only for deletes; it fills the description and names from the current lookup tables
    ''' and leaves them as they were when nothing matches.
    ''' </summary>
    Private Sub OnDeleteControlsLog()

        Dim cmLogSelectExtended1 As Deklarit.Data.ReadOnlyCommand
        Dim cmLogSelectExtended2 As Deklarit.Data.ReadOnlyCommand
        Dim connLogSelectExtended1 As Deklarit.Data.ReadOnlyConnection
        Dim connLogSelectExtended2 As Deklarit.Data.ReadOnlyConnection
        ' Uses its own read-only connection, outside the write transaction.
        connLogSelectExtended1 = dsDefault.GetReadOnlyConnection()
        ' Same LogType lookup as LoadLog.
        cmLogSelectExtended1 = connLogSelectExtended1.GetCommand("SELECT [fldLogTypeDescription] FROM [LogType] (NOLOCK) WHERE [fldLogTypeID] = @fldLogTypeID ", False)

        ' The parameter is added once, when the command has none.
        If cmLogSelectExtended1.IDbCommand.Parameters.Count = 0 Then
            cmLogSelectExtended1.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@fldLogTypeID", SqlDbType.Int))
        End If

        ' The key comes from the clone of the deleted row's original values.
        cmLogSelectExtended1.SetParameter(0, rowLog("fldLogTypeID"))

        Dim LogSelectExtended1 As IDataReader
        LogSelectExtended1 = cmLogSelectExtended1.FetchData()

        ' When no type row matches, the description is left unchanged.
        If cmLogSelectExtended1.HasMoreRows Then

            rowLog("fldLogTypeDescription") = dsDefault.Db.GetString(LogSelectExtended1, 0)
        End If

        ' The reader is closed before the connection is returned.
        LogSelectExtended1.Close()
        dsDefault.CloseConnection(connLogSelectExtended1)

        ' The employee lookup uses a second connection.
        connLogSelectExtended2 = dsDefault.GetReadOnlyConnection()
        ' Reads both names in one query.
        cmLogSelectExtended2 = connLogSelectExtended2.GetCommand("SELECT [EmployeeFirstName], [EmployeeLastName] FROM [Employee] (NOLOCK) WHERE [EmployeeID] = @EmployeeID ", False)

        ' The parameter is added once, when the command has none.
        If cmLogSelectExtended2.IDbCommand.Parameters.Count = 0 Then
            cmLogSelectExtended2.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@EmployeeID", SqlDbType.Int))
        End If

        ' The employee key comes from the deleted row's original values.
        cmLogSelectExtended2.SetParameter(0, rowLog("EmployeeID"))

        Dim LogSelectExtended2 As IDataReader
        LogSelectExtended2 = cmLogSelectExtended2.FetchData()

        ' When no employee row matches, the name columns keep their values.
        If cmLogSelectExtended2.HasMoreRows Then

            rowLog("EmployeeFirstName") = dsDefault.Db.GetString(LogSelectExtended2, 0)
            rowLog("EmployeeLastName") = dsDefault.Db.GetString(LogSelectExtended2, 1)
        End If

        ' The reader is closed, then the connection is returned.
        LogSelectExtended2.Close()
        dsDefault.CloseConnection(connLogSelectExtended2)

    End Sub

    ''' <summary>
    ''' Wrap up a single level of the table.
    ''' </summary>
    Private Sub EndLevelLog()

        If Not (Gx_mode = StatementType.Insert) Then
        End If


    End Sub


#End Region


#Region " Scan methods "
    '------------------------

    ''' <summary>
    ''' Cursor definition and fetching data
    ''' </summary>
    Private Sub ScanByfldLogTypeID(ByVal startRow As Integer, ByVal maxRows As Integer)

        ' Opens the paging cursor connection and keeps it open until ScanEndLog.
        connLogSelect5 = dsDefault.GetReadOnlyConnection()

        ' A negative maxRows means no page window, and then startRow is ignored completely.
        If maxRows >= 0 Then
            ' With no rows to skip, TOP maxRows alone gives the first page.
            If startRow = 0 Then
                ' maxRows is put into the SQL text as a number, and the parameter still
                ' carries the filter value.
                scmdbuf = "SELECT TOP " & maxRows.ToString() & "  T1.[fldLogID], T1.[fldLogDateTime], T2.[fldLogTypeDescription], T1.[fldLogDescription], T3.[EmployeeFirstName], T3.[EmployeeLastName], T1.[fldLogTypeID], T1.[EmployeeID] FROM (([Log] T1 (NOLOCK) INNER JOIN [LogType] T2 (NOLOCK) ON T2.[fldLogTypeID] = T1.[fldLogTypeID]) INNER JOIN [Employee] T3 (NOLOCK) ON T3.[EmployeeID] = T1.[EmployeeID]) WHERE T1.[fldLogTypeID] = @fldLogTypeID ORDER BY T1.[fldLogID]"
            Else
                ' Skips the first startRow ids and takes the next maxRows, all ordered by
                ' fldLogID. Example: startRow 20 and maxRows 10 exclude the 20 lowest matching
                ' ids, then return the next 10, that is rows 21 to 30.
                scmdbuf = "SELECT T1.[fldLogID], T1.[fldLogDateTime], T2.[fldLogTypeDescription], T1.[fldLogDescription], T3.[EmployeeFirstName], T3.[EmployeeLastName], T1.[fldLogTypeID], T1.[EmployeeID] FROM (([Log] T1 (NOLOCK) INNER JOIN [LogType] T2 (NOLOCK) ON T2.[fldLogTypeID] = T1.[fldLogTypeID]) INNER JOIN [Employee] T3 (NOLOCK) ON T3.[EmployeeID] = T1.[EmployeeID]) WHERE T1.[fldLogID] IN ( SELECT TOP " & maxRows.ToString() & " T1.[fldLogID]  FROM (([Log] T1 (NOLOCK) INNER JOIN [LogType] T2 (NOLOCK) ON T2.[fldLogTypeID] = T1.[fldLogTypeID]) INNER JOIN [Employee] T3 (NOLOCK) ON T3.[EmployeeID] = T1.[EmployeeID]) WHERE T1.[fldLogTypeID] = @fldLogTypeID AND T1.[fldLogID] NOT IN ( SELECT TOP " & startRow.ToString() & " T1.[fldLogID]  FROM (([Log] T1 (NOLOCK) INNER JOIN [LogType] T2 (NOLOCK) ON T2.[fldLogTypeID] = T1.[fldLogTypeID]) INNER JOIN [Employee] T3 (NOLOCK) ON T3.[EmployeeID] = T1.[EmployeeID]) WHERE T1.[fldLogTypeID] = @fldLogTypeID ORDER BY T1.[fldLogID]) ORDER BY T1.[fldLogID]) ORDER BY T1.[fldLogID]"
            End If
        Else
            ' No TOP clause, so every matching row is returned in fldLogID order.
            scmdbuf = "SELECT T1.[fldLogID], T1.[fldLogDateTime], T2.[fldLogTypeDescription], T1.[fldLogDescription], T3.[EmployeeFirstName], T3.[EmployeeLastName], T1.[fldLogTypeID], T1.[EmployeeID] FROM (([Log] T1 (NOLOCK) INNER JOIN [LogType] T2 (NOLOCK) ON T2.[fldLogTypeID] = T1.[fldLogTypeID]) INNER JOIN [Employee] T3 (NOLOCK) ON T3.[EmployeeID] = T1.[EmployeeID]) WHERE T1.[fldLogTypeID] = @fldLogTypeID ORDER BY T1.[fldLogID] "
        End If

        ' The command is built from whichever text was chosen above.
        cmLogSelect5 = connLogSelect5.GetCommand(scmdbuf, False)

        ' Only one parameter is declared, and SQL Server binds it to every @fldLogTypeID in
        ' the paged text.
        If cmLogSelect5.IDbCommand.Parameters.Count = 0 Then
            cmLogSelect5.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@fldLogTypeID", SqlDbType.Int))
        End If

        ' The filter value is read from the detached row set up by the fill method.
        cmLogSelect5.SetParameter(0, rowLog("fldLogTypeID"))
        LogSelect5 = cmLogSelect5.FetchData()

        ' Reset so that ScanLoadLog alone decides whether a first row exists.
        RcdFound39 = 0
        ' Copies the first result row into rowLog and sets RcdFound39 to 1; LoadDataLog then
        ' depends on this.
        ScanLoadLog()

    End Sub

    ''' <summary>
    ''' Cursor definition and fetching data
    ''' </summary>
    Private Sub ScanByEmployeeID(ByVal startRow As Integer, ByVal maxRows As Integer)

        ' Opens the paging cursor connection and keeps it open until ScanEndLog.
        connLogSelect5 = dsDefault.GetReadOnlyConnection()

        ' A negative maxRows loads everything and ignores startRow.
        If maxRows >= 0 Then
            ' A first page needs only TOP maxRows.
            If startRow = 0 Then
                ' The INNER JOINs leave out log rows whose type or employee is missing.
                scmdbuf = "SELECT TOP " & maxRows.ToString() & "  T1.[fldLogID], T1.[fldLogDateTime], T2.[fldLogTypeDescription], T1.[fldLogDescription], T3.[EmployeeFirstName], T3.[EmployeeLastName], T1.[fldLogTypeID], T1.[EmployeeID] FROM (([Log] T1 (NOLOCK) INNER JOIN [LogType] T2 (NOLOCK) ON T2.[fldLogTypeID] = T1.[fldLogTypeID]) INNER JOIN [Employee] T3 (NOLOCK) ON T3.[EmployeeID] = T1.[EmployeeID]) WHERE T1.[EmployeeID] = @EmployeeID ORDER BY T1.[fldLogID]"
            Else
                ' Same NOT IN window as the log type scan. Example: startRow 5 and maxRows 5
                ' give this employee's 6th to 10th rows by fldLogID.
                scmdbuf = "SELECT T1.[fldLogID], T1.[fldLogDateTime], T2.[fldLogTypeDescription], T1.[fldLogDescription], T3.[EmployeeFirstName], T3.[EmployeeLastName], T1.[fldLogTypeID], T1.[EmployeeID] FROM (([Log] T1 (NOLOCK) INNER JOIN [LogType] T2 (NOLOCK) ON T2.[fldLogTypeID] = T1.[fldLogTypeID]) INNER JOIN [Employee] T3 (NOLOCK) ON T3.[EmployeeID] = T1.[EmployeeID]) WHERE T1.[fldLogID] IN ( SELECT TOP " & maxRows.ToString() & " T1.[fldLogID]  FROM (([Log] T1 (NOLOCK) INNER JOIN [LogType] T2 (NOLOCK) ON T2.[fldLogTypeID] = T1.[fldLogTypeID]) INNER JOIN [Employee] T3 (NOLOCK) ON T3.[EmployeeID] = T1.[EmployeeID]) WHERE T1.[EmployeeID] = @EmployeeID AND T1.[fldLogID] NOT IN ( SELECT TOP " & startRow.ToString() & " T1.[fldLogID]  FROM (([Log] T1 (NOLOCK) INNER JOIN [LogType] T2 (NOLOCK) ON T2.[fldLogTypeID] = T1.[fldLogTypeID]) INNER JOIN [Employee] T3 (NOLOCK) ON T3.[EmployeeID] = T1.[EmployeeID]) WHERE T1.[EmployeeID] = @EmployeeID ORDER BY T1.[fldLogID]) ORDER BY T1.[fldLogID]) ORDER BY T1.[fldLogID]"
            End If
        Else
            ' No window, so all of the employee's rows are returned in fldLogID order.
            scmdbuf = "SELECT T1.[fldLogID], T1.[fldLogDateTime], T2.[fldLogTypeDescription], T1.[fldLogDescription], T3.[EmployeeFirstName], T3.[EmployeeLastName], T1.[fldLogTypeID], T1.[EmployeeID] FROM (([Log] T1 (NOLOCK) INNER JOIN [LogType] T2 (NOLOCK) ON T2.[fldLogTypeID] = T1.[fldLogTypeID]) INNER JOIN [Employee] T3 (NOLOCK) ON T3.[EmployeeID] = T1.[EmployeeID]) WHERE T1.[EmployeeID] = @EmployeeID ORDER BY T1.[fldLogID] "
        End If

        ' The command is built from the chosen text.
        cmLogSelect5 = connLogSelect5.GetCommand(scmdbuf, False)

        ' The single @EmployeeID parameter serves each place it appears in the query.
        If cmLogSelect5.IDbCommand.Parameters.Count = 0 Then
            cmLogSelect5.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@EmployeeID", SqlDbType.Int))
        End If

        ' The filter value comes from the detached row set up by the fill method.
        cmLogSelect5.SetParameter(0, rowLog("EmployeeID"))
        LogSelect5 = cmLogSelect5.FetchData()

        ' Reset so that the found flag reflects only this scan's first row.
        RcdFound39 = 0
        ' Loads the first result into rowLog and sets RcdFound39.
        ScanLoadLog()

    End Sub


    ''' <summary>
    ''' Unfiltered version of the scan, used by Fill and FillPage.
    ''' </summary>
    Private Sub ScanStartLog(ByVal startRow As Integer, ByVal maxRows As Integer)

        ' The connection stays open across ScanNextLog calls until ScanEndLog.
        connLogSelect5 = dsDefault.GetReadOnlyConnection()

        ' A negative maxRows returns every row, and startRow plays no part.
        If maxRows >= 0 Then
            If startRow = 0 Then
                ' First page: TOP maxRows rows in fldLogID order. Example: maxRows 0 returns
                ' no rows.
                scmdbuf = "SELECT TOP " & maxRows.ToString() & "  T1.[fldLogID], T1.[fldLogDateTime], T2.[fldLogTypeDescription], T1.[fldLogDescription], T3.[EmployeeFirstName], T3.[EmployeeLastName], T1.[fldLogTypeID], T1.[EmployeeID] FROM (([Log] T1 (NOLOCK) INNER JOIN [LogType] T2 (NOLOCK) ON T2.[fldLogTypeID] = T1.[fldLogTypeID]) INNER JOIN [Employee] T3 (NOLOCK) ON T3.[EmployeeID] = T1.[EmployeeID]) ORDER BY T1.[fldLogID]"
            Else
                ' Skips the startRow lowest ids among the joined rows, then takes the next
                ' maxRows.
                scmdbuf = "SELECT T1.[fldLogID], T1.[fldLogDateTime], T2.[fldLogTypeDescription], T1.[fldLogDescription], T3.[EmployeeFirstName], T3.[EmployeeLastName], T1.[fldLogTypeID], T1.[EmployeeID] FROM (([Log] T1 (NOLOCK) INNER JOIN [LogType] T2 (NOLOCK) ON T2.[fldLogTypeID] = T1.[fldLogTypeID]) INNER JOIN [Employee] T3 (NOLOCK) ON T3.[EmployeeID] = T1.[EmployeeID]) WHERE T1.[fldLogID] IN ( SELECT TOP " & maxRows.ToString() & " T1.[fldLogID]  FROM (([Log] T1 (NOLOCK) INNER JOIN [LogType] T2 (NOLOCK) ON T2.[fldLogTypeID] = T1.[fldLogTypeID]) INNER JOIN [Employee] T3 (NOLOCK) ON T3.[EmployeeID] = T1.[EmployeeID]) WHERE T1.[fldLogID] NOT IN ( SELECT TOP " & startRow.ToString() & " T1.[fldLogID]  FROM (([Log] T1 (NOLOCK) INNER JOIN [LogType] T2 (NOLOCK) ON T2.[fldLogTypeID] = T1.[fldLogTypeID]) INNER JOIN [Employee] T3 (NOLOCK) ON T3.[EmployeeID] = T1.[EmployeeID]) ORDER BY T1.[fldLogID]) ORDER BY T1.[fldLogID]) ORDER BY T1.[fldLogID]"
            End If
        Else
            ' Every Log row that has a matching type and employee, ordered by fldLogID.
            scmdbuf = "SELECT T1.[fldLogID], T1.[fldLogDateTime], T2.[fldLogTypeDescription], T1.[fldLogDescription], T3.[EmployeeFirstName], T3.[EmployeeLastName], T1.[fldLogTypeID], T1.[EmployeeID] FROM (([Log] T1 (NOLOCK) INNER JOIN [LogType] T2 (NOLOCK) ON T2.[fldLogTypeID] = T1.[fldLogTypeID]) INNER JOIN [Employee] T3 (NOLOCK) ON T3.[EmployeeID] = T1.[EmployeeID]) ORDER BY T1.[fldLogID] "
        End If

        ' No parameters are needed, since this query has no filter.
        cmLogSelect5 = connLogSelect5.GetCommand(scmdbuf, False)

        ' The reader is left open for ScanNextLog.
        LogSelect5 = cmLogSelect5.FetchData()

        ' Cleared before ScanLoadLog sets it from HasMoreRows.
        RcdFound39 = 0
        ' Loads the first row, if there is one, into rowLog.
        ScanLoadLog()

    End Sub

    ''' <summary>
    ''' Fetching next data
    ''' </summary>
    Private Sub ScanNextLog()

        ' HasMoreRows takes the result of Read, which is False after the last row and so ends
        ' the loop in LoadDataLog.
        cmLogSelect5.HasMoreRows = LogSelect5.Read
        ' Cleared so that a read past the end leaves RcdFound39 at 0.
        RcdFound39 = 0
        ' Copies the new current row into the fresh rowLog that LoadDataLog has just created.
        ScanLoadLog()

    End Sub

    ''' <summary>
    ''' Populate hidden variables
    ''' </summary>
    Private Sub ScanLoadLog()

        ' Scans always run in Select mode.
        Gx_mode = StatementType.Select

        ' When there is no current row, RcdFound39 stays 0 and rowLog is left unchanged.
        If cmLogSelect5.HasMoreRows Then
            RcdFound39 = 1


            ' Indexes follow the scan SELECT list: 0 id, 1 date, 2 type description, 3
            ' description, 4 first name, 5 last name, 6 type id, 7 employee id.
            rowLog("fldLogID") = dsDefault.Db.GetInt64(LogSelect5, 0)

            rowLog("fldLogDateTime") = dsDefault.Db.GetDateTime(LogSelect5, 1)

            rowLog("fldLogTypeDescription") = dsDefault.Db.GetString(LogSelect5, 2)

            rowLog("fldLogDescription") = dsDefault.Db.GetString(LogSelect5, 3)

            rowLog("EmployeeFirstName") = dsDefault.Db.GetString(LogSelect5, 4)

            rowLog("EmployeeLastName") = dsDefault.Db.GetString(LogSelect5, 5)

            rowLog("fldLogTypeID") = dsDefault.Db.GetInt32(LogSelect5, 6)

            rowLog("EmployeeID") = dsDefault.Db.GetInt32(LogSelect5, 7)

            rowLog("fldLogTypeDescription") = dsDefault.Db.GetString(LogSelect5, 2)
            rowLog("EmployeeFirstName") = dsDefault.Db.GetString(LogSelect5, 4)
            rowLog("EmployeeLastName") = dsDefault.Db.GetString(LogSelect5, 5)
        End If

    End Sub

    ''' <summary>
    ''' Close cursors
    ''' </summary>
    Private Sub ScanEndLog()

        ' Closes the reader opened by the scan.
        LogSelect5.Close()
        ' Returns the scan connection; LoadDataLog always calls this, even when nothing was
        ' found.
        dsDefault.CloseConnection(connLogSelect5) ' Return Connection to the DataStore

    End Sub


    Private Sub AfterConfirmLog()

        ' LogUpdating receives a new event args object built from rowLog and Gx_mode, and the
        ' args are not read again afterwards.
        OnLogUpdating(New LogEventArgs(rowLog, Gx_mode))

    End Sub


    ''' <summary>
    ''' Create a new rowLog row
    ''' </summary>
    Private Sub CreateNewRowLog()

        ' NewLogRow creates a detached row with the table's schema; it joins the table only
        ' through AddRowLog.
        rowLog = LogSet.Log.NewLogRow()

    End Sub


    ''' <summary>
    ''' Starts recursive loading of rows into the dataSet
    ''' </summary>
    Private Sub LoadChildLog(ByVal startRow As Integer, ByVal maxRows As Integer)

        ' Gives ScanStartLog a row to copy the first result into.
        CreateNewRowLog()
        ScanStartLog(startRow, maxRows)
        ' The same maxRows goes to LoadDataLog, which uses it to stop the loop.
        LoadDataLog(maxRows)

    End Sub


    ''' <summary>
    ''' Fetch records into the dataSet (recursive)
    ''' </summary>
    ''' <remarks>
    ''' The dataSet's BeginLoadData() method replaces Clear() for
    ''' performance reasons.
    ''' </remarks>
    Private Sub LoadDataLog(ByVal maxRows As Integer)

        ' Counts rows added, which is compared with maxRows to end a page.
        Dim scanCount As Integer

        ' Suspends notifications, index maintenance and constraints while rows are added;
        ' EndLoadData turns them back on.
        LogSet.Log.BeginLoadData()

        scanCount = 0

        ' Nothing is loaded when the scan found no first row, but the cursor is still closed
        ' below.
        If RcdFound39 <> 0 Then

            ' Copies the current reader row into rowLog again; it is the same row the scan
            ' method already loaded.
            ScanLoadLog()
            ' The loop stops at the end of the data or after maxRows rows. With maxRows -1 the
            ' count never equals it, so every row loads. Example: maxRows 2 with three rows
            ' adds two, and the third is read into a row that is never added.
            While ((RcdFound39 <> 0) AndAlso (Not (scanCount = maxRows)))
                scanCount = scanCount + 1

                ' Adds the filled rowLog to LogSet.Log.
                LoadRowLog()

                ' A fresh detached row is needed before every read, because the previous one
                ' now belongs to the table.
                CreateNewRowLog()
                ScanNextLog()
            End While

        End If

        ' Runs on every path, including when nothing was found.
        ScanEndLog()

        ' Constraints are checked again here, so a duplicate key in the loaded rows surfaces
        ' as a ConstraintException.
        LogSet.Log.EndLoadData()
    End Sub


    Private Sub LoadByEmployeeID(ByVal startRow As Integer, ByVal maxRows As Integer)

        ' The scan opens the cursor and loads the first row into the detached rowLog that
        ' already holds the EmployeeID filter.
        ScanByEmployeeID(startRow, maxRows)
        ' The same maxRows caps the loop.
        LoadDataLog(maxRows)

    End Sub


    Private Sub LoadByfldLogTypeID(ByVal startRow As Integer, ByVal maxRows As Integer)

        ' Opens the cursor filtered by the fldLogTypeID held on rowLog.
        ScanByfldLogTypeID(startRow, maxRows)
        ' Loads up to maxRows rows, or all of them when maxRows is negative.
        LoadDataLog(maxRows)

    End Sub


    Private Sub AddRowLog()

        ' AddLogRow attaches the row, with state Added until the fill method calls
        ' AcceptChanges.
        LogSet.Log.AddLogRow(rowLog)

    End Sub


#End Region


#Region " Events "
    '-------------

    ''' <summary>
    ''' Raised after a Log row was written to the database
    ''' </summary>
    Public Event LogUpdated As LogUpdateEventHandler

    ''' <summary>
    ''' Called after each INSERT, UPDATE or DELETE statement, still inside the open transaction.
    ''' </summary>
    Private Sub OnLogUpdated(ByVal e As LogEventArgs)

        ' Handlers run on the calling thread before the transaction commits, so an exception
        ' from a handler makes Update roll back.
        RaiseEvent LogUpdated(Me, e)

    End Sub

    ''' <summary>
    ''' Raised before a Log row is written to the database
    ''' </summary>
    Public Event LogUpdating As LogUpdateEventHandler

    ''' <summary>
    ''' Called through AfterConfirmLog before each write statement.
    ''' </summary>
    Private Sub OnLogUpdating(ByVal e As LogEventArgs)

        ' A handler that throws stops the write, and Update then rolls back the whole batch.
        RaiseEvent LogUpdating(Me, e)

    End Sub

    ''' <summary>
    ''' LogRow class event argument
    ''' </summary>
    Public Class LogEventArgs
        Inherits EventArgs

        ''' <summary>
        ''' Public field backing the read-only StatementType property.
        ''' </summary>
        Public _statementType As StatementType
        ''' <summary>
        ''' The same row object the adapter writes from, so field changes made by handlers are
        ''' seen by the adapter.
        ''' </summary>
        Public _dataRow As LogDataSet.LogRow


        ''' <summary>
        ''' Holds the row and the mode, for example Insert, Update or Delete, for one event.
        ''' </summary>
        Public Sub New(ByVal row As LogDataSet.LogRow, ByVal statementType As StatementType)
            _dataRow = row
            _statementType = statementType
        End Sub


        ''' <summary>
        ''' Insert, Update or Delete for writes, as passed by the write helpers.
        ''' </summary>
        Public ReadOnly Property StatementType() As StatementType
            Get
                Return Me._statementType
            End Get
        End Property

        ''' <summary>
        ''' The setter only changes this args object; the adapter keeps using its own rowLog
        ''' reference.
        ''' </summary>
        Public Property Row() As LogDataSet.LogRow
            Get
                Return Me._dataRow
            End Get
            Set(ByVal Value As LogDataSet.LogRow)
                Me._dataRow = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Handler for the LogUpdated and LogUpdating events
    ''' </summary>
    Public Delegate Sub LogUpdateEventHandler(ByVal sender As Object, ByVal e As LogEventArgs)
#End Region


#Region " Database "
    '------------------------------

    Protected Sub Cleanup()

        ' Disposes the DataStore that InitializeMembers created; the next public call builds a
        ' new one.
        dsDefault.Dispose() ' Free resources

    End Sub


    Private Sub Initialize()

        ' Error messages throughout the adapter are looked up from this shared resource
        ' manager.
        resourceManager = Deklarit.Utils.ResourceManager.Instance
        ' Cleared so that the found flag of a previous call does not leak into this one.
        RcdFound39 = 0
        _Gxremove = False
        ' New Object() instances make sure the original-value fields are never Nothing, so an
        ' Equals call on them does not fail before ReadRowLog sets them.
        m__fldLogDateTimeOriginal = New Object()
        m__fldLogDescriptionOriginal = New Object()
        m__fldLogTypeIDOriginal = New Object()
        m__EmployeeIDOriginal = New Object()
        ' Starts each call with an empty command buffer.
        scmdbuf = ""
        ' A transaction set explicitly by the caller takes priority over the thread slot.
        If Transaction Is Nothing Then
            ' Reads the transaction stored in this thread's named data slot
            ' "_Deklarit_Transaction", so adapters on the same thread can share one
            ' transaction; the slot can also hold Nothing.
            Transaction = CType(System.Threading.Thread.GetData(System.Threading.Thread.GetNamedDataSlot("_Deklarit_Transaction")), IDbTransaction)
        End If

    End Sub


#End Region


#Region " Exceptions "
    '----------------------------

    ''' <summary>
    ''' LogNotFoundException
    ''' </summary>
<Serializable()> _
    Public Class LogNotFoundException
        Inherits Deklarit.DataNotFoundException

        ''' <summary>
        ''' Parameterless constructor, for code that raises this exception without a message.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Fill uses this constructor, passing the formatted "inex" message.
        ''' </summary>
        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub

        ''' <summary>
        ''' Wraps an inner exception under the given message.
        ''' </summary>
        Public Sub New(ByVal message As String, ByVal inner As System.Exception)
            MyBase.New(message, inner)
        End Sub

        ''' <summary>
        ''' Serialization constructor, needed because the class is Serializable and may cross
        ''' remoting boundaries.
        ''' </summary>
        Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub


    End Class

    ''' <summary>
    ''' LogTypeForeignKeyNotFoundException
    ''' </summary>
<Serializable()> _
    Public Class LogTypeForeignKeyNotFoundException
        Inherits Deklarit.ForeignKeyNotFoundException

        ''' <summary>
        ''' Parameterless constructor, with no message.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' CheckExtendedTableLog uses this constructor when no LogType row matches.
        ''' </summary>
        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub

        ''' <summary>
        ''' Wraps an inner exception under the given message.
        ''' </summary>
        Public Sub New(ByVal message As String, ByVal inner As System.Exception)
            MyBase.New(message, inner)
        End Sub

        ''' <summary>
        ''' Serialization constructor required for the Serializable attribute.
        ''' </summary>
        Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub


    End Class

    ''' <summary>
    ''' EmployeeForeignKeyNotFoundException
    ''' </summary>
<Serializable()> _
    Public Class EmployeeForeignKeyNotFoundException
        Inherits Deklarit.ForeignKeyNotFoundException

        ''' <summary>
        ''' Parameterless constructor, with no message.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' CheckExtendedTableLog uses this constructor when no Employee row matches.
        ''' </summary>
        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub

        ''' <summary>
        ''' Wraps an inner exception under the given message.
        ''' </summary>
        Public Sub New(ByVal message As String, ByVal inner As System.Exception)
            MyBase.New(message, inner)
        End Sub

        ''' <summary>
        ''' Serialization constructor required for the Serializable attribute.
        ''' </summary>
        Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub


    End Class

    ''' <summary>
    ''' LogDataLockedException
    ''' </summary>
<Serializable()> _
    Public Class LogDataLockedException
        Inherits Deklarit.DataLockedException

        ''' <summary>
        ''' Parameterless constructor, with no message.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' CheckOptimisticConcurrencyLog uses this constructor when the command reports the row
        ''' as locked.
        ''' </summary>
        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub

        ''' <summary>
        ''' Wraps an inner exception under the given message.
        ''' </summary>
        Public Sub New(ByVal message As String, ByVal inner As System.Exception)
            MyBase.New(message, inner)
        End Sub

        ''' <summary>
        ''' Serialization constructor required for the Serializable attribute.
        ''' </summary>
        Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub


    End Class

    ''' <summary>
    ''' LogDataChangedException
    ''' </summary>
<Serializable()> _
    Public Class LogDataChangedException
        Inherits Deklarit.DataChangedException

        ''' <summary>
        ''' Parameterless constructor, with no message.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' CheckOptimisticConcurrencyLog uses this constructor when the row is missing or one
        ''' of its columns differs from the loaded values.
        ''' </summary>
        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub

        ''' <summary>
        ''' Wraps an inner exception under the given message.
        ''' </summary>
        Public Sub New(ByVal message As String, ByVal inner As System.Exception)
            MyBase.New(message, inner)
        End Sub

        ''' <summary>
        ''' Serialization constructor required for the Serializable attribute.
        ''' </summary>
        Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub


    End Class

#End Region

End Class

''' <summary>
''' What callers reach on LogDataAdapter through this interface: IDataAdapter, the members the
''' adapter's Implements clauses name, and the fill overloads the grids call.
''' </summary>
Public Interface ILogDataAdapter
  Inherits IDataAdapter
#Region "Interface Methods"
  Overloads Function Fill(ByVal dataSet As System.Data.DataSet) As Integer
  Function FillPage(ByVal dataSet As LogDataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
  Overloads Function Update(ByVal dataSet As System.Data.DataSet) As Integer
#End Region
End Interface
