Option Strict Off
Option Explicit On

Imports Deklarit.Data
Imports Deklarit.Utils
Imports System.Data.SqlClient
Imports System.Globalization

#Region "DataSet Adapter"

''' SecurityLevelDataAdapter is a base class for generated classes
''' which are used to read and update SecurityLevel tables from the database
''' which are held in an SecurityLevelDataSet.
Public Class SecurityLevelDataAdapter
    Inherits MarshalByRefObject
    Implements System.Data.IDataAdapter, ISecurityLevelDataAdapter

    ' ----------------------------------------------------------------------
    ' Properties
    ' ----------------------------------------------------------------------

    ''' <summary>
    ''' Gets the SecurityLevelDataSet which we are filling or updating
    ''' </summary>
    Public SecurityLevelSet As SecurityLevelDataSet

    ''' <summary>
    ''' Gets or sets the transaction which this DataAdapter's commands run in
    ''' </summary>
    ''' <remarks>Note that Commands may also run in a global transaction via ambient transactions.
    ''' If the Commands run in a ambient Transaction and in the TransactionType property, then the commands
    ''' will log but the Commit and Rollback calls will be no-ops.</remarks>
    Public Property Transaction() As IDbTransaction
        Get
            ' Returns daCurrentTransaction; this property and the public field share one
            ' storage, so setting either changes what Initialize sees and what Update passes
            ' to GetReadWriteConnection.
            Return daCurrentTransaction
        End Get
        Set(ByVal value As IDbTransaction)
            daCurrentTransaction = value
        End Set
    End Property

    ''' <summary>
    ''' The daCurrentTransaction current Transaction.
    ''' </summary>
    Public daCurrentTransaction As IDbTransaction

    ''' <summary>
    ''' The detail row currently being loaded, checked or written; the scan, read and write
    ''' methods all work through this one field, so only one detail row is in progress at a
    ''' time.
    ''' </summary>
    Public rowSecurityLevelDetails As SecurityLevelDataSet.SecurityLevelDetailsRow
    ''' <summary>
    ''' The level row currently being loaded or saved; Update's For Each loop assigns straight
    ''' into this field, so every helper it calls sees the current level through it.
    ''' </summary>
    Public rowSecurityLevel As SecurityLevelDataSet.SecurityLevelRow
    ''' <summary>
    ''' When not Nothing, Fill(dataSet) loads only the level whose ID is in element 0 instead of
    ''' every level; GetFillParameters creates it.
    ''' </summary>
    Public fillDataParameters As SqlParameter()

    ''' <summary>
    ''' Set to 1 when the last read of the SecurityLevel table produced a row and to 0
    ''' otherwise; FillBySecurityLevelID returns it as a Boolean and LoadDataSecuritylevel loops
    ''' while it is non-zero.
    ''' </summary>
    Private RcdFound40 As Short
    ''' <summary>
    ''' Set to 1 while the detail reader is on a row and to 0 at its end;
    ''' LoadDataSecurityleveldetails loops on it.
    ''' </summary>
    Private RcdFound43 As Short
    ''' <summary>
    ''' True when the current level row was deleted in the dataset; Update uses it to choose
    ''' Delete over UpdateSecuritylevel.
    ''' </summary>
    Private _Gxremove As Boolean
    ''' <summary>
    ''' True when the current detail row was deleted in the dataset;
    ''' ProcessNestedLevelSecurityleveldetails uses it to choose DeleteSecurityleveldetails.
    ''' </summary>
    Private _Gxremove17 As Boolean
    ''' <summary>
    ''' Replaced by InitializeMembers at the start of each public entry point and disposed by
    ''' Cleanup at its end, so no data store is shared between calls.
    ''' </summary>
    Private dsDefault As DataStore
    Private resManager As System.Resources.ResourceManager
    ''' <summary>
    ''' Connection, command and reader for the record count; GetInternalRecordCount opens them
    ''' and closes them itself.
    ''' </summary>
    Private connSecurityLevelSelect1 As ReadOnlyConnection
    Private cmSecurityLevelSelect1 As ReadOnlyCommand
    Private SecurityLevelSelect1 As IDataReader
    ''' <summary>
    ''' The read-write connection used by Update; all concurrency checks, inserts and deletes
    ''' run on it, so they share the one transaction begun there.
    ''' </summary>
    Private connDefault As ReadWriteConnection
    ''' <summary>
    ''' The detail connection, command and reader stay open from ScanStartSecurityleveldetails
    ''' through ScanNextSecurityleveldetails until ScanEndSecurityleveldetails closes them.
    ''' </summary>
    Private connSecurityLevelDetailsSelect2 As ReadOnlyConnection
    Private cmSecurityLevelDetailsSelect2 As ReadOnlyCommand
    Private SecurityLevelDetailsSelect2 As IDataReader
    ''' <summary>
    ''' The level connection, command and reader stay open for the whole page loop, while detail
    ''' readers open and close on their own connections for each level.
    ''' </summary>
    Private connSecurityLevelSelect4 As ReadOnlyConnection
    Private cmSecurityLevelSelect4 As ReadOnlyCommand
    Private SecurityLevelSelect4 As IDataReader
    ''' <summary>
    ''' Statement type of the row being processed; the Updating events carry it, both
    ''' concurrency checks skip their query when it is Insert, and it is saved and restored
    ''' around nested work.
    ''' </summary>
    Private Gx_mode As StatementType

    ''' <summary>
    ''' Creates the data set and the data store used for a database access.
    ''' </summary>
    Private Sub InitializeMembers()
        ' Each call replaces SecurityLevelSet with an empty set; the public fill methods put
        ' the caller's dataset back into the field right after this returns.
        SecurityLevelSet = New SecurityLevelDataSet()
        ' Resets the found counters, deletion flags and original-value holders and picks up a
        ' thread transaction, so no state from an earlier call leaks into this one.
        Initialize()
        ' A fresh SQL Server data store on Configuration.ConnectionString per call; Cleanup
        ' disposes it when the call ends.
        dsDefault = New DataStore(New SqlServerHandler(), Configuration.ConnectionString)
    End Sub

    ''' <summary>
    ''' The MissingMappingAction features is a no-op for GX.NET.
    ''' </summary>
    Public Property MissingMappingAction As MissingMappingAction Implements IDataAdapter.MissingMappingAction
        Get
            ' Always Passthrough; the setter ignores any value assigned.
            Return System.Data.MissingMappingAction.Passthrough
        End Get
        Set(ByVal Value As MissingMappingAction)
            ' no-op
        End Set
    End Property

    ''' <summary>
    ''' The MissingSchemaAction features is a no-op for GX.NET.
    ''' </summary>
    Public Property MissingSchemaAction As MissingSchemaAction Implements IDataAdapter.MissingSchemaAction
        Get
            ' Always Ignore; the setter ignores any value assigned.
            Return System.Data.MissingSchemaAction.Ignore
        End Get
        Set(ByVal Value As MissingSchemaAction)
            ' no-op
        End Set
    End Property

    ''' <summary>
    ''' TableMappings is a no-op for GX.NET.
    ''' </summary>
    Public ReadOnly Property TableMappings As ITableMappingCollection Implements IDataAdapter.TableMappings
        Get
            ' A new, empty collection is built on every get, so mappings added to it are lost
            ' and never affect Fill or Update.
            Return New System.Data.Common.DataTableMappingCollection()
        End Get
    End Property

    ' ----------------------------------------------------------------------
    ' Methods
    ' ----------------------------------------------------------------------
    ''' <summary>
    ''' This method queries the database for the schema of the table being
    ''' accessed and applies this to the data set. It adds a DataTable to the
    ''' DataSet object for the table being accessed. You do not need to run
    ''' this method. The Update and Fill methods run it automatically adding the
    ''' information to the DataSet as it fills.
    ''' </summary>
    ''' <param name="dataSet">Warning: The dataSet is not modified by this function</param>
    ''' <param name="schemaType"></param>
    Public Overridable Function FillSchema(ByVal dataSet As System.Data.DataSet, ByVal schemaType As SchemaType) As DataTable() Implements System.Data.IDataAdapter.FillSchema

        ' Copies the tables already in the given dataset into an array sized to its table
        ' count; no query runs, and a dataset with no tables gives an empty array.
        Dim tables(dataSet.Tables.Count - 1) As DataTable
        dataSet.Tables.CopyTo(tables, 0)

        Return tables
    End Function

    ''' <summary>
    ''' This method reads the next row in dataRecord into the DataSet passed in via dataSet.
    ''' </summary>
    Public Overridable Function Fill(ByVal dataSet As SecurityLevelDataSet, ByVal dataRecord As IDataRecord) As Integer
        ' Only the SecurityLevelID column of the record is used; the key-based Fill then
        ' reloads the level from the database and throws SecurityLevelNotFoundException if no
        ' level has that ID.
        Return Fill(dataSet, CType(dataRecord("SecurityLevelID"), Integer))
    End Function

    Public Overridable Function Fill(ByVal dataSet As SecurityLevelDataSet, ByVal dataRecord As DataRow) As Integer
        ' Same as the IDataRecord overload, taking the key from a DataRow's SecurityLevelID
        ' column.
        Return Fill(dataSet, CType(dataRecord("SecurityLevelID"), Integer))
    End Function

    ''' <summary>
    ''' Loads one level by key, together with all its detail rows, into the given dataset and
    ''' returns whether a level with that ID exists; detail rows are read only when the level is
    ''' found.
    ''' </summary>
    Public Overridable Function FillBySecurityLevelID(ByVal dataSet As SecurityLevelDataSet, ByVal securityLevelID As Integer) As Boolean
        ' InitializeMembers replaces SecurityLevelSet with a new set, so the caller's dataset
        ' must be assigned after it, never before.
        InitializeMembers()
        SecurityLevelSet = dataSet

        ' The new row stays detached while GetByPrimaryKey fills it; AddRowSecuritylevel adds
        ' it only on a hit, so a missing ID leaves the dataset unchanged.
        rowSecurityLevel = SecurityLevelSet.SecurityLevel.NewSecurityLevelRow
        rowSecurityLevel.SecurityLevelID = securityLevelID

        Try
            LoadTableSecuritylevel()
            ' Marks the loaded rows Unchanged so a later Update does not send them back as
            ' inserts.
            dataSet.AcceptChanges()
        Finally
            ' Runs even when loading throws, so the data store is always disposed.
            Cleanup()
        End Try

        ' RcdFound40 is 1 after a hit and 0 after a miss, giving True or False.
        Return (RcdFound40 <> 0)
    End Function

    ''' <summary>
    ''' This method reads a single row from the database into the DataSet passed in via dataSet.
    ''' </summary>
    Public Overridable Function Fill(ByVal dataSet As SecurityLevelDataSet, ByVal securityLevelID As Integer) As Integer
        ' Turns a miss into SecurityLevelNotFoundException, whose message is the "inex"
        ' resource formatted with the table name.
        If Not FillBySecurityLevelID(dataSet, securityLevelID) Then
            Throw New SecurityLevelNotFoundException(String.Format(CultureInfo.InvariantCulture, resManager.GetString("inex"), "SecurityLevel"))
        End If
        ' Returns 1, the one level loaded, whether or not detail rows were found.
        Return 1
    End Function


    ''' <summary>
    ''' This method reads a multiple row from the database into the DataSet passed in via dataSet.
    ''' </summary>
    Public Overridable Function Fill(ByVal dataSet As SecurityLevelDataSet) As Integer
        ' Single-level mode: the ID is read by parsing the string form of parameter 0's Value,
        ' so that Value must be set to integer text or an integer before calling.
        If Me.fillDataParameters IsNot Nothing AndAlso Me.fillDataParameters(0).Value IsNot Nothing Then
            Return Fill(dataSet, Integer.Parse(fillDataParameters(0).Value.ToString))
        Else
            Try
                InitializeMembers()
                SecurityLevelSet = dataSet
                Dim rowsBefore As Integer = dataSet.SecurityLevel.Rows.Count
                ' startRow 0 with maxRows -1 makes ScanStartSecuritylevel build the unpaged
                ' query, so every level and all its detail rows are loaded.
                LoadChildSecuritylevel(0, -1)
                dataSet.AcceptChanges()
                Return dataSet.SecurityLevel.Rows.Count - rowsBefore
            Finally
                Cleanup()
            End Try
        End If
    End Function

    ''' <summary>
    ''' This method is used to load a SecurityLevelDataSet when
    ''' the DataSet parameter is actually a SecurityLevelDataSet
    ''' </summary>
    Public Overridable Function Fill(ByVal dataSet As DataSet) As Integer Implements System.Data.IDataAdapter.Fill, ISecurityLevelDataAdapter.Fill
        ' The cast result is stored in the shared field and then handed to the typed overload,
        ' which loads all levels or only the one named by fillDataParameters.
        SecurityLevelSet = TryCast(dataSet, SecurityLevelDataSet)
        If (SecurityLevelSet IsNot Nothing) Then
            Return Fill(SecurityLevelSet)
        Else
            SecurityLevelSet = New SecurityLevelDataSet
            Dim rowsLoaded As Integer = Fill(SecurityLevelSet)
            dataSet.Merge(SecurityLevelSet)
            Return rowsLoaded
        End If
    End Function


    ''' <summary>
    ''' This method retrieves a range of rows using a JOIN which filters on
    ''' this data adapter (for detail records) and a limit condition. This
    ''' method can be called multiple times to iterate over a result set.
    ''' </summary>
    Public Overridable Function FillPage(ByVal dataSet As SecurityLevelDataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer Implements ISecurityLevelDataAdapter.FillPage
        ' Skips startRow levels in ascending ID order and loads up to maxRows of the rest,
        ' each with all its detail rows; for example startRow 20, maxRows 10 loads the 21st to
        ' 30th levels by ID, so stepping startRow by maxRows walks the table.
        InitializeMembers()
        SecurityLevelSet = dataSet

        Try
            ' Paging happens in the SQL built by ScanStartSecuritylevel, and
            ' LoadDataSecuritylevel also stops after maxRows rows.
            LoadChildSecuritylevel(startRow, maxRows)
            dataSet.AcceptChanges()
        Finally
            Cleanup()
        End Try
        ' Returns 0, not the number of rows loaded; callers read the table to learn how many
        ' arrived.
        Return 0

    End Function


    ''' <summary>
    ''' InitializeMembers must run first because it creates the data store that the count query
    ''' uses.
    ''' </summary>
    Public Overridable Function GetRecordCount() As Integer
        InitializeMembers()
        Try
            Return GetInternalRecordCount()
        Finally
            Cleanup()
        End Try
    End Function

    ''' <summary>
    ''' Counts all levels with COUNT(*) under NOLOCK, so it does not wait on locks held by other
    ''' transactions and can include rows they have not committed yet.
    ''' </summary>
    Private Function GetInternalRecordCount() As Integer
        ' Get the default connection.
        connSecurityLevelSelect1 = dsDefault.GetReadOnlyConnection()
        SecurityLevelSelect1 = Nothing

        Dim count As Int32
        Try
            ' Define the command.
            cmSecurityLevelSelect1 = connSecurityLevelSelect1.GetCommand("SELECT COUNT(*) FROM [SecurityLevel] (NOLOCK) ", False)

            ' Put data into the command and fetch using the SQL reader.
            SecurityLevelSelect1 = cmSecurityLevelSelect1.FetchData()

            ' Scan and load data.
            ' A NULL in the first column gives 0 instead of a failing GetInt32.
            If SecurityLevelSelect1.IsDBNull(0) Then
                count = 0
            Else
                count = SecurityLevelSelect1.GetInt32(0)
            End If
        Finally
            ' Clean up.
            If SecurityLevelSelect1 IsNot Nothing Then
                SecurityLevelSelect1.Close()
            End If
            ' The reader is closed before its connection is released.
            dsDefault.CloseConnection(connSecurityLevelSelect1)
        End Try

        Return count
    End Function

    ''' <summary>
    ''' Builds, once, a one-element array holding an Int parameter named SecurityLevelID with no
    ''' value; the same array is returned on later calls, so setting its Value switches
    ''' Fill(dataSet) into single-level mode.
    ''' </summary>
    Overloads Public Overridable Function GetFillParameters() As IDataParameter() Implements System.Data.IDataAdapter.GetFillParameters
        If Me.fillDataParameters Is Nothing Then
            Dim SecurityLevelIDParam As SqlParameter = New SqlParameter("SecurityLevelID", SqlDbType.Int)
            Me.fillDataParameters = New SqlParameter() {SecurityLevelIDParam}
        End If

        Return Me.fillDataParameters
    End Function

    ''' <summary>
    ''' Saves every changed level and, through it, its changed detail rows, inside one
    ''' transaction; a row whose SecurityLevelID matches no changed level is never written.
    ''' </summary>
    Public Overridable Function Update(ByVal dataSet As DataSet) As Integer Implements System.Data.IDataAdapter.Update, ISecurityLevelDataAdapter.Update
        Dim typedSet As SecurityLevelDataSet = CType(dataSet, SecurityLevelDataSet)
        InitializeMembers()
        ' InitializeMembers has already run Initialize, which may take the transaction from
        ' the thread slot, so this connection gets the final daCurrentTransaction value.
        connDefault = dsDefault.GetReadWriteConnection(Me.daCurrentTransaction)

        SecurityLevelSet = typedSet
        If (SecurityLevelSet IsNot Nothing) Then
            Try
                ' The transaction begins before any write, so one failure anywhere rolls back
                ' every level and detail statement of this call.
                connDefault.BeginTransaction()

                ' Assigning the loop variable to the shared field rowSecurityLevel is how the
                ' helpers below find the current level.
                For Each rowSecurityLevel In SecurityLevelSet.SecurityLevel
                    ' Unchanged levels are skipped, and so are their detail rows, since detail
                    ' rows are only processed through a changed level.
                    If Deklarit.Data.Helpers.IsRowChanged(rowSecurityLevel) Then
                        ' Must run before the branch below: it captures the original values
                        ' for the concurrency check, sets _Gxremove, and for a deleted row
                        ' swaps in a copy holding its original values so its columns can still
                        ' be read.
                        ReadRowSecuritylevel()
                        ' Added rows are inserted; any other changed row is deleted when
                        ' _Gxremove was set and updated otherwise.
                        If (rowSecurityLevel.RowState = DataRowState.Added) Then
                            InsertSecuritylevel()
                        Else
                            If (_Gxremove) Then
                                Delete()
                            Else
                                UpdateSecuritylevel()
                            End If
                        End If
                    End If
                Next

                connDefault.Commit()
                ' Runs after the commit, so a failed commit leaves the rows' pending changes for a
                ' retry.
                dataSet.AcceptChanges()
            Catch ex As Exception
                ' Rolls back every statement run on connDefault since BeginTransaction, then
                ' passes the exception to the caller.
                connDefault.Rollback()
                Throw ex
            Finally
                ' The data store is disposed after both a commit and a rollback.
                Cleanup()
            End Try

        Else
            ' Reached when the cast gives Nothing; the message is the "nulldset" resource.
            Cleanup()
            Throw New ArgumentException(resManager.GetString("nulldset"))
        End If

        ' Returns 0, not the number of rows written.
        Return 0
    End Function

    ''' <summary>
    ''' Load row for SecurityLevelDetails.
    ''' </summary>
    Private Sub LoadRowSecurityleveldetails()
        ' Child Table: SecurityLevelDetails. Relation: FK_SecurityLevelDetails_SecurityLevel.
        AddRowSecurityleveldetails()
    End Sub
    ''' <summary>
    ''' Holds Gx_mode while DeleteSecurityleveldetails forces Delete around
    ''' EndLevelSecurityleveldetails, so the caller's mode comes back unchanged.
    ''' </summary>
    Private sMode43 As StatementType

    ''' <summary>
    ''' Reads the current row is a row is available for the SecurityLevelDetails table.
    ''' </summary>
    Private Sub ReadRowSecurityleveldetails()
        ' The detail mode is taken from the row state; ProcessNestedLevelSecurityleveldetails
        ' then sets Gx_mode again explicitly for each branch.
        Gx_mode = Mode.FromRowState(rowSecurityLevelDetails.RowState)
        If Not rowSecurityLevelDetails.RowState = DataRowState.Added Then
        Else
        End If

        ' The deletion flag is taken before the row is swapped for a copy, because the copy is
        ' what later code reads.
        _Gxremove17 = (rowSecurityLevelDetails.RowState = DataRowState.Deleted)

        ' The copy holds the original values, which the concurrency check and the DELETE use
        ' as their WHERE values.
        If _Gxremove17 Then
            ' NOTE: When on LEVEL, we won't know if the row is getting deleted since the
            ' row has already been deleted from the dataset.
            rowSecurityLevelDetails = DataSetUtil.CloneOriginalDataRow(rowSecurityLevelDetails)
        End If
    End Sub

    ''' <summary>
    ''' This method checks for optimistic concurrency lock errors.
    ''' </summary>
    Private Sub CheckOptimisticConcurrencySecurityleveldetails()
        ' Inserts skip this; for updates and deletes the stored detail row is re-read under
        ' UPDLOCK, which keeps it locked until the transaction of Update ends.
        If Not Gx_mode = StatementType.Insert Then
            ' Every column is part of the WHERE, so a detail row whose values differ from the
            ' ones sent here no longer matches and HasMoreRows is False.
            Dim cmd As ReadWriteCommand = connDefault.GetCommand("SELECT [SecurityLevelID], [SecurityLevelForm], [SecurityLevelFieldsEnabled] FROM [SecurityLevelDetails] (UPDLOCK) WHERE [SecurityLevelID] = @SecurityLevelID AND [SecurityLevelForm] = @SecurityLevelForm AND [SecurityLevelFieldsEnabled] = @SecurityLevelFieldsEnabled " _
                , False)

            ' Put data into the command.
            If cmd.IDbCommand.Parameters.Count = 0 Then
                ' Parameters are added only while the command has none, so a command that
                ' already carries them just gets new values below.
                cmd.IDbCommand.Parameters.Add(New SqlParameter("@SecurityLevelID", SqlDbType.Int))
                cmd.IDbCommand.Parameters.Add(New SqlParameter("@SecurityLevelForm", SqlDbType.VarChar, 50))
                cmd.IDbCommand.Parameters.Add(New SqlParameter("@SecurityLevelFieldsEnabled", SqlDbType.VarChar, 500))
            End If

            ' For a deleted row these values come from the copy of its original values made in
            ' ReadRowSecurityleveldetails.
            cmd.SetParameter(0, rowSecurityLevelDetails("SecurityLevelID"))
            cmd.SetParameter(1, rowSecurityLevelDetails("SecurityLevelForm"))
            cmd.SetParameter(2, rowSecurityLevelDetails("SecurityLevelFieldsEnabled"))

            ' Use the command to get data.
            Dim dataReader As IDataReader = cmd.FetchData()

            ' Scan and load data.
            If (cmd.Locked = True) Then
                ' The reader is closed before throwing so the connection is not left with an
                ' open reader; the exception reaches Update's Catch and rolls back.
                dataReader.Close()
                Throw New SecurityLevelDetailsDataLockedException(String.Format(CultureInfo.InvariantCulture, resManager.GetString("lock"), "SecurityLevelDetails"))
            End If
            ' No matching row means the stored row was deleted or differs from these values.
            If (cmd.HasMoreRows = False) Then
                dataReader.Close()
                ' The message is the "waschg" resource formatted with the table name.
                Throw New SecurityLevelDetailsDataChangedException(String.Format(CultureInfo.InvariantCulture, resManager.GetString("waschg"), "SecurityLevelDetails"))
            End If

            ' Close the SQL stream.
            dataReader.Close()

        End If
    End Sub

    ''' <summary>
    ''' This method performs a SQL "INSERT INTO" command
    ''' </summary>
    Private Sub InsertSecurityleveldetails()
        ' Gx_mode is Insert here, set by ProcessNestedLevelSecurityleveldetails, so the check
        ' returns without querying.
        CheckOptimisticConcurrencySecurityleveldetails()

        ' The Updating event fires before the INSERT, so an exception from a handler stops the
        ' row from being written and rolls back the whole Update.
        AfterConfirmSecurityleveldetails()

        ' Create the command object.
        Dim cmd As ReadWriteCommand = connDefault.GetCommand("INSERT INTO [SecurityLevelDetails] ([SecurityLevelID], [SecurityLevelForm], [SecurityLevelFieldsEnabled]) VALUES (@SecurityLevelID, @SecurityLevelForm, @SecurityLevelFieldsEnabled)" _
            , False)

        ' Put data into the command.
        If cmd.IDbCommand.Parameters.Count = 0 Then
            cmd.IDbCommand.Parameters.Add(New SqlParameter("@SecurityLevelID", SqlDbType.Int))
            cmd.IDbCommand.Parameters.Add(New SqlParameter("@SecurityLevelForm", SqlDbType.VarChar, 50))
            cmd.IDbCommand.Parameters.Add(New SqlParameter("@SecurityLevelFieldsEnabled", SqlDbType.VarChar, 500))
        End If

        ' Values are set in the same order the parameters were added: level ID, form, enabled
        ' fields.
        cmd.SetParameter(0, rowSecurityLevelDetails("SecurityLevelID"))
        cmd.SetParameter(1, rowSecurityLevelDetails("SecurityLevelForm"))
        cmd.SetParameter(2, rowSecurityLevelDetails("SecurityLevelFieldsEnabled"))

        ' Execute the data action SQL.
        cmd.ExecuteStmt()

        ' DupKey is read after the statement; when set, the insert hit an existing key and the
        ' exception aborts the whole transaction.
        If (cmd.DupKey) Then
            Throw New SecurityLevelDetailsDuplicateKeyException(resManager.GetString("noupdate"))
        End If

        ' The Updated event fires only after the row is in the database.
        OnSecurityLevelDetailsUpdated(New SecurityLevelDetailsEventArgs(rowSecurityLevelDetails, StatementType.Insert))

        EndLevelSecurityleveldetails()
    End Sub

    ''' <summary>
    ''' This method performs a SQL "UPDATE" command
    ''' </summary>
    Private Sub UpdateSecurityleveldetails()

        ' Verifies under an update lock that a stored detail row matches the row's three
        ' values, then raises Updating and Updated with StatementType.Update.
        CheckOptimisticConcurrencySecurityleveldetails()
        AfterConfirmSecurityleveldetails()

        OnSecurityLevelDetailsUpdated(New SecurityLevelDetailsEventArgs(rowSecurityLevelDetails, StatementType.Update))

        EndLevelSecurityleveldetails()
    End Sub

    ''' <summary>
    ''' This method performs a SQL "DELETE" command
    ''' </summary>
    Private Sub DeleteSecurityleveldetails()
        ' Delete mode is set before the check so the check queries (it skips only Insert) and
        ' the Updating event reports Delete.
        Gx_mode = StatementType.Delete

        CheckOptimisticConcurrencySecurityleveldetails()
        AfterConfirmSecurityleveldetails()

        ' Create the command object.
        Dim cmd As ReadWriteCommand = connDefault.GetCommand("DELETE FROM [SecurityLevelDetails] " _
              + " WHERE [SecurityLevelID] = @SecurityLevelID AND [SecurityLevelForm] = @SecurityLevelForm AND [SecurityLevelFieldsEnabled] = @SecurityLevelFieldsEnabled", _
              False)

        ' Parameters are added only while the command has none, in the order of the WHERE
        ' clause.
        If cmd.IDbCommand.Parameters.Count = 0 Then
            cmd.IDbCommand.Parameters.Add(New SqlParameter("@SecurityLevelID", SqlDbType.Int))
            cmd.IDbCommand.Parameters.Add(New SqlParameter("@SecurityLevelForm", SqlDbType.VarChar, 50))
            cmd.IDbCommand.Parameters.Add(New SqlParameter("@SecurityLevelFieldsEnabled", SqlDbType.VarChar, 500))
        End If

        cmd.ErrorMask = ErrorMask.FKViolation
        ' Values come from the copy of the original row, so the WHERE matches the row as it
        ' was loaded.
        cmd.SetParameter(0, rowSecurityLevelDetails("SecurityLevelID"))
        cmd.SetParameter(1, rowSecurityLevelDetails("SecurityLevelForm"))
        cmd.SetParameter(2, rowSecurityLevelDetails("SecurityLevelFieldsEnabled"))
        ' Execute the data action SQL.
        cmd.ExecuteStmt()

        ' Updated fires after the DELETE and before the row is marked deleted in the dataset.
        OnSecurityLevelDetailsUpdated(New SecurityLevelDetailsEventArgs(rowSecurityLevelDetails, StatementType.Delete))
        rowSecurityLevelDetails.Delete()

        ' Forces Delete for EndLevelSecurityleveldetails and then restores the caller's mode.
        sMode43 = Gx_mode
        Gx_mode = StatementType.Delete
        EndLevelSecurityleveldetails()
        Gx_mode = sMode43
    End Sub

    ''' <summary>
    ''' Performs no work for any mode.
    ''' </summary>
    Private Sub EndLevelSecurityleveldetails()
        If Not Gx_mode = StatementType.Insert Then
            ' Nothing required at this moment.
        End If
    End Sub

    ''' <summary>
    ''' Opens a read-only connection and a NOLOCK reader over every detail row of one level,
    ''' ordered by all three columns, then loads the first row into rowSecurityLevelDetails.
    ''' </summary>
    Private Sub ScanStartSecurityleveldetails()
        connSecurityLevelDetailsSelect2 = dsDefault.GetReadOnlyConnection()
        cmSecurityLevelDetailsSelect2 = connSecurityLevelDetailsSelect2.GetCommand("SELECT [SecurityLevelID], [SecurityLevelForm], [SecurityLevelFieldsEnabled] FROM [SecurityLevelDetails] (NOLOCK) WHERE [SecurityLevelID] = @SecurityLevelID ORDER BY [SecurityLevelID], [SecurityLevelForm], [SecurityLevelFieldsEnabled] " _
                , False)
        If cmSecurityLevelDetailsSelect2.IDbCommand.Parameters.Count = 0 Then
            cmSecurityLevelDetailsSelect2.IDbCommand.Parameters.Add(New SqlParameter("@SecurityLevelID", SqlDbType.Int))
        End If
        ' The level ID comes from the blank row, which CreateNewRowSecurityleveldetails filled
        ' from rowSecurityLevel, so the filter matches the level being loaded.
        cmSecurityLevelDetailsSelect2.SetParameter(0, rowSecurityLevelDetails("SecurityLevelID"))
        SecurityLevelDetailsSelect2 = cmSecurityLevelDetailsSelect2.FetchData()
        ' Reset first so a level with no detail rows leaves RcdFound43 at 0 and the load loop
        ' never runs.
        RcdFound43 = 0
        ScanLoadSecurityleveldetails()
    End Sub

    Private Sub ScanNextSecurityleveldetails()
        ' The Boolean from Read becomes HasMoreRows, which ScanLoadSecurityleveldetails checks
        ' to detect the end.
        cmSecurityLevelDetailsSelect2.HasMoreRows = SecurityLevelDetailsSelect2.Read()
        RcdFound43 = 0
        ScanLoadSecurityleveldetails()
    End Sub

    ''' <summary>
    ''' Advances the reader and sets RcdFound43 from whether a row exists, without copying any
    ''' column into the row.
    ''' </summary>
    Private Sub SkipNextSecurityleveldetails()
        cmSecurityLevelDetailsSelect2.HasMoreRows = SecurityLevelDetailsSelect2.Read()
        RcdFound43 = 0
        If cmSecurityLevelDetailsSelect2.HasMoreRows Then
            RcdFound43 = 1
        End If
    End Sub

    Private Sub ScanLoadSecurityleveldetails()
        ' Gx_mode is Select for every row read during loading.
        Gx_mode = StatementType.Select
        If cmSecurityLevelDetailsSelect2.HasMoreRows Then
            RcdFound43 = 1
            ' Only form and enabled fields are copied; the level ID was already set on the
            ' blank row and equals the query's filter value.
            rowSecurityLevelDetails("SecurityLevelForm") = dsDefault.Db.GetString(SecurityLevelDetailsSelect2, 1)
            rowSecurityLevelDetails("SecurityLevelFieldsEnabled") = dsDefault.Db.GetString(SecurityLevelDetailsSelect2, 2)
        End If
    End Sub

    ''' <summary>
    ''' Closes the reader, then releases its connection; runs once after the last detail row.
    ''' </summary>
    Private Sub ScanEndSecurityleveldetails()
        SecurityLevelDetailsSelect2.Close()
        dsDefault.CloseConnection(connSecurityLevelDetailsSelect2)
    End Sub

    ''' After Confirm
    Private Sub AfterConfirmSecurityleveldetails()
        ' The event carries the current Gx_mode, so handlers see Insert, Update or Delete.
        OnSecurityLevelDetailsUpdating(New SecurityLevelDetailsEventArgs(rowSecurityLevelDetails, Gx_mode))
    End Sub

    Private Sub AddRowSecurityleveldetails()
        ' Adds the filled row to the details table; because the table now owns it, a new blank
        ' row is made before the next read.
        SecurityLevelSet.SecurityLevelDetails.AddSecurityLevelDetailsRow(rowSecurityLevelDetails)
    End Sub
    ''' <summary>
    ''' Holds Gx_mode while level-level work changes it, so it can be restored afterwards.
    ''' </summary>
    Private sMode40 As StatementType


    ''' <summary>
    ''' Load a first level table
    ''' </summary>
    Private Sub LoadTableSecuritylevel()
        ' Fills rowSecurityLevel from the database by its ID and sets RcdFound40.
        GetByPrimaryKey()

        ' The level row is added, and its detail rows read, only on a hit.
        If RcdFound40 = 1 Then
            AddRowSecuritylevel()
            LoadChildSecurityleveldetails()
        End If
    End Sub

    ''' <summary>
    ''' Load row for a second level table
    ''' </summary>
    Private Sub LoadRowSecuritylevel()
        ' First Level Table: SecurityLevel.
        AddRowSecuritylevel()
        ' Detail rows are read right after their level is added, on a separate connection,
        ' while the level reader stays open.
        LoadChildSecurityleveldetails()
    End Sub

    Private Sub ReadRowSecuritylevel()
        ' The level mode is taken from the row state and decides whether
        ' CheckOptimisticConcurrencySecuritylevel queries.
        Gx_mode = Mode.FromRowState(rowSecurityLevel.RowState)
        If Not rowSecurityLevel.RowState = DataRowState.Added Then
            ' For modified or deleted rows the loaded values are the Original version, which
            ' the concurrency check compares against the database; Added rows have no Original
            ' version, so current values are kept instead.
            m__SecurityLevelDescriptionOriginal = rowSecurityLevel("SecurityLevelDescription", DataRowVersion.Original)
            m__SecurityLevelActiveOriginal = rowSecurityLevel("SecurityLevelActive", DataRowVersion.Original)
        Else
            m__SecurityLevelDescriptionOriginal = rowSecurityLevel("SecurityLevelDescription")
            m__SecurityLevelActiveOriginal = rowSecurityLevel("SecurityLevelActive")
        End If

        ' The deletion flag is taken before the row is swapped for a copy holding its original
        ' values.
        _Gxremove = (rowSecurityLevel.RowState = DataRowState.Deleted)

        ' A deleted row's current values cannot be read, so the copy is what the check, the
        ' DELETE and the detail matching use.
        If _Gxremove Then
            ' NOTE: When on LEVEL, we won't know if the row is getting deleted since the
            ' row has already been deleted from the dataset.
            rowSecurityLevel = DataSetUtil.CloneOriginalDataRow(rowSecurityLevel)
        End If
    End Sub

    ' get by the primary key
    Private Sub GetByPrimaryKey()
        ' Uses its own read-only connection, opened and closed within this method.
        Dim cmd As ReadOnlyCommand
        Dim connSecurityLevelSelect3 As ReadOnlyConnection

        ' Get the default connection.
        connSecurityLevelSelect3 = dsDefault.GetReadOnlyConnection()

        ' Define the command.
        cmd = connSecurityLevelSelect3.GetCommand("SELECT [SecurityLevelID], [SecurityLevelDescription], [SecurityLevelActive] FROM [SecurityLevel] (NOLOCK) WHERE [SecurityLevelID] = @SecurityLevelID " _
                    , False)

        If cmd.IDbCommand.Parameters.Count = 0 Then
            cmd.IDbCommand.Parameters.Add(New SqlParameter("@SecurityLevelID", SqlDbType.Int))
        End If

        ' The ID comes from rowSecurityLevel, set by FillBySecurityLevelID before this runs.
        cmd.SetParameter(0, rowSecurityLevel("SecurityLevelID"))

        ' Use the command to get data.
        Dim dataReader As IDataReader = cmd.FetchData()

        ' Scan and load data.
        If cmd.HasMoreRows Then
            RcdFound40 = 1
            ' The ID is written back from the database along with the description and active
            ' flag.
            rowSecurityLevel("SecurityLevelID") = dsDefault.Db.GetInt32(dataReader, 0)
            rowSecurityLevel("SecurityLevelDescription") = dsDefault.Db.GetString(dataReader, 1)
            rowSecurityLevel("SecurityLevelActive") = dsDefault.Db.GetBoolean(dataReader, 2)
            ' Gx_mode is saved, set and restored back to back, so it ends unchanged.
            sMode40 = Gx_mode
            Gx_mode = StatementType.Select
            Gx_mode = sMode40
        Else
            ' A miss leaves the row's columns as they were and makes FillBySecurityLevelID
            ' return False.
            RcdFound40 = 0
        End If

        ' Close the SQL stream.
        dataReader.Close()
        ' The reader is closed before the connection is released, on both hit and miss.
        dsDefault.CloseConnection(connSecurityLevelSelect3)

    End Sub

    ''' <summary>
    ''' This method checks for optimistic concurrency lock errors.
    ''' </summary>
    Private Sub CheckOptimisticConcurrencySecuritylevel()
        ' Skipped for inserts; otherwise the stored level is read under UPDLOCK and compared
        ' with the description and active flag captured by ReadRowSecuritylevel.
        If Not Gx_mode = StatementType.Insert Then
            Dim cmd As ReadWriteCommand = connDefault.GetCommand("SELECT [SecurityLevelID], [SecurityLevelDescription], [SecurityLevelActive] FROM [SecurityLevel] (UPDLOCK) WHERE [SecurityLevelID] = @SecurityLevelID " _
                , False)

            ' Put data into the command.
            If cmd.IDbCommand.Parameters.Count = 0 Then
                cmd.IDbCommand.Parameters.Add(New SqlParameter("@SecurityLevelID", SqlDbType.Int))
            End If

            ' For a deleted level this is the ID from the copy of its original values.
            cmd.SetParameter(0, rowSecurityLevel("SecurityLevelID"))

            ' Use the command to get data.
            Dim dataReader As IDataReader = cmd.FetchData()

            ' Scan and load data.
            If (cmd.Locked = True) Then
                dataReader.Close()
                ' Another transaction holds the row; the reader is closed before throwing.
                Throw New SecurityLevelDataLockedException(String.Format(CultureInfo.InvariantCulture, resManager.GetString("lock"), "SecurityLevel"))
            End If
            ' For example, a level loaded with Active True and since set to False by another
            ' user gives Equals(True, False) False, so the change exception is thrown and
            ' Update rolls back.
            If (cmd.HasMoreRows = False OrElse Not _
        StringUtil.ObjectStringEquals(m__SecurityLevelDescriptionOriginal, dsDefault.Db.GetString(dataReader, 1)) OrElse _
        Not m__SecurityLevelActiveOriginal.Equals(dsDefault.Db.GetBoolean(dataReader, 2)) _
          ) Then
                dataReader.Close()
                Throw New SecurityLevelDataChangedException(String.Format(CultureInfo.InvariantCulture, resManager.GetString("waschg"), "SecurityLevel"))
            End If

            ' Close the SQL stream.
            dataReader.Close()

        End If
    End Sub

    ''' <summary>
    ''' Inserts the level, reads back its identity value into the row, then saves its changed
    ''' detail rows.
    ''' </summary>
    Private Sub InsertSecuritylevel()
        ' Returns without querying when Gx_mode is Insert.
        CheckOptimisticConcurrencySecuritylevel()

        AfterConfirmSecuritylevel()

        ' Create the command object.
        Dim cmd As ReadWriteCommand = connDefault.GetCommand("INSERT INTO [SecurityLevel] ([SecurityLevelDescription], [SecurityLevelActive]) VALUES (@SecurityLevelDescription, @SecurityLevelActive); SELECT SCOPE_IDENTITY()" _
            , False)

        ' Put data into the command.
        If cmd.IDbCommand.Parameters.Count = 0 Then
            cmd.IDbCommand.Parameters.Add(New SqlParameter("@SecurityLevelDescription", SqlDbType.VarChar, 50))
            cmd.IDbCommand.Parameters.Add(New SqlParameter("@SecurityLevelActive", SqlDbType.Bit))
        End If

        ' The ID is not sent; SQL Server assigns it as an identity value.
        cmd.SetParameter(0, rowSecurityLevel("SecurityLevelDescription"))
        cmd.SetParameter(1, rowSecurityLevel("SecurityLevelActive"))

        ' Get the output into data structure.
        Dim dataReader As IDataReader = cmd.FetchData()
        ' SCOPE_IDENTITY returns a numeric value, read as a Decimal and converted; writing it
        ' into the row lets ProcessNestedLevelSecurityleveldetails match detail rows against
        ' the new ID.
        rowSecurityLevel.SecurityLevelID = Convert.ToInt32(dataReader.GetDecimal(0))
        dataReader.Close()

        If (cmd.DupKey) Then
        End If
        ' The Updated event sees the row with its database-assigned ID.
        OnSecurityLevelUpdated(New SecurityLevelEventArgs(rowSecurityLevel, StatementType.Insert))

        ' Detail rows are saved only after their level exists in the database.
        ProcessLevelSecuritylevel()
        EndLevelSecuritylevel()
    End Sub

    ''' <summary>
    ''' This method performs a SQL "UPDATE" command
    ''' </summary>
    Private Sub UpdateSecuritylevel()
        ' Verifies the stored level still holds the loaded description and active flag, then
        ' raises Updating before the UPDATE.
        CheckOptimisticConcurrencySecuritylevel()
        AfterConfirmSecuritylevel()

        ' Create the command object.
        Dim cmd As ReadWriteCommand = connDefault.GetCommand("UPDATE [SecurityLevel] SET [SecurityLevelDescription]=@SecurityLevelDescription, [SecurityLevelActive]=@SecurityLevelActive " _
              + " WHERE [SecurityLevelID] = @SecurityLevelID", _
              False)

        If cmd.IDbCommand.Parameters.Count = 0 Then
            cmd.IDbCommand.Parameters.Add(New SqlParameter("@SecurityLevelDescription", SqlDbType.VarChar, 50))
            cmd.IDbCommand.Parameters.Add(New SqlParameter("@SecurityLevelActive", SqlDbType.Bit))
            cmd.IDbCommand.Parameters.Add(New SqlParameter("@SecurityLevelID", SqlDbType.Int))
        End If

        ' Values follow the parameter order: description, active, then the ID used in the
        ' WHERE.
        cmd.SetParameter(0, rowSecurityLevel("SecurityLevelDescription"))
        cmd.SetParameter(1, rowSecurityLevel("SecurityLevelActive"))
        cmd.SetParameter(2, rowSecurityLevel("SecurityLevelID"))
        ' Execute the data action SQL.
        cmd.ExecuteStmt()

        ' Raised after the UPDATE and before the detail rows are saved.
        OnSecurityLevelUpdated(New SecurityLevelEventArgs(rowSecurityLevel, StatementType.Update))

        ' Saves the level's changed detail rows, restoring Gx_mode afterwards.
        ProcessLevelSecuritylevel()
        EndLevelSecuritylevel()

    End Sub

    ''' <summary>
    ''' This method performs a SQL "DELETE" command
    ''' </summary>
    Private Sub Delete()
        ' Delete mode is set before the check so the check queries and the events report
        ' Delete.
        Gx_mode = StatementType.Delete

        CheckOptimisticConcurrencySecuritylevel()
        ' Changed detail rows of this level, including deleted ones, are written before the
        ' level row is deleted; unchanged detail rows are not touched here.
        ProcessNestedLevelSecurityleveldetails()
        AfterConfirmSecuritylevel()

        ' Create the command object.
        Dim cmd As ReadWriteCommand = connDefault.GetCommand("DELETE FROM [SecurityLevel] " _
              + " WHERE [SecurityLevelID] = @SecurityLevelID", _
              False)

        If cmd.IDbCommand.Parameters.Count = 0 Then
            cmd.IDbCommand.Parameters.Add(New SqlParameter("@SecurityLevelID", SqlDbType.Int))
        End If

        ' ForeignKeyError is read after the statement; when it is set,
        ' CheckDeleteErrorsSecuritylevel looks for employees still pointing at this level.
        cmd.ErrorMask = ErrorMask.FKViolation
        cmd.SetParameter(0, rowSecurityLevel("SecurityLevelID"))
        ' Execute the data action SQL.
        cmd.ExecuteStmt()

        If cmd.ForeignKeyError Then
            ' Throws EmployeeInvalidDeleteException when any employee still has this level,
            ' which rolls back the whole Update.
            CheckDeleteErrorsSecuritylevel()
        End If

        OnSecurityLevelUpdated(New SecurityLevelEventArgs(rowSecurityLevel, StatementType.Delete))
        ' Marks the row held in rowSecurityLevel as deleted after the Updated event.
        rowSecurityLevel.Delete()

        ' Forces Delete for EndLevelSecuritylevel and then restores the saved mode.
        sMode40 = Gx_mode
        Gx_mode = StatementType.Delete
        EndLevelSecuritylevel()
        Gx_mode = sMode40
    End Sub

    ''' <summary>
    ''' Looks in Employee for any row with this SecurityLevelID and throws when one exists; when
    ''' none exists it returns and Delete continues.
    ''' </summary>
    Private Sub CheckDeleteErrorsSecuritylevel()

        Dim cmd As ReadOnlyCommand
        Dim connSecurityLevelSelect5 As ReadOnlyConnection

        ' Get the default connection.
        connSecurityLevelSelect5 = dsDefault.GetReadOnlyConnection()

        ' Define the command.
        cmd = connSecurityLevelSelect5.GetCommand("SELECT [EmployeeID] FROM [Employee] (NOLOCK) WHERE [SecurityLevelID] = @SecurityLevelID " _
                    , False)

        If cmd.IDbCommand.Parameters.Count = 0 Then
            cmd.IDbCommand.Parameters.Add(New SqlParameter("@SecurityLevelID", SqlDbType.Int))
        End If

        ' The ID comes from the level being deleted.
        cmd.SetParameter(0, rowSecurityLevel("SecurityLevelID"))

        ' Use the command to get data.
        Dim dataReader As IDataReader = cmd.FetchData()

        ' Scan and load data.
        If cmd.HasMoreRows Then

            ' The reader and connection are released before throwing so nothing stays open.
            dataReader.Close()
            dsDefault.CloseConnection(connSecurityLevelSelect5)
            ' The message is the "del" resource formatted with the table name.
            Throw New EmployeeInvalidDeleteException(String.Format(resManager.GetString("del"), "Employee"))

        End If
        ' No employee found; the reader and connection are released.
        dataReader.Close()
        dsDefault.CloseConnection(connSecurityLevelSelect5)

    End Sub

    ''' <summary>
    ''' Walks every detail row in the dataset and writes only the changed ones whose level ID
    ''' equals the current level's; for example, with level 7, a deleted detail row originally
    ''' for 7 is deleted, while an added detail row for 9 waits until level 9 is processed.
    ''' </summary>
    Private Sub ProcessNestedLevelSecurityleveldetails()


        ' The loop variable is the shared field rowSecurityLevelDetails, which the insert,
        ' update and delete helpers read.
        For Each rowSecurityLevelDetails In SecurityLevelSet.SecurityLevelDetails
            Dim belongsToLevel As Boolean
            If Deklarit.Data.Helpers.IsRowChanged(rowSecurityLevelDetails) Then

                ' A deleted row's current version cannot be read, so its Original version
                ' gives the level ID it belonged to.
                If Not (rowSecurityLevelDetails.RowState = DataRowState.Deleted) Then
                    belongsToLevel = (rowSecurityLevelDetails.SecurityLevelID = rowSecurityLevel.SecurityLevelID)
                Else
                    belongsToLevel = (rowSecurityLevelDetails("SecurityLevelID", DataRowVersion.Original).Equals(rowSecurityLevel.SecurityLevelID))
                End If
                If belongsToLevel Then
                    ' Sets _Gxremove17 and, for a deleted row, swaps in the copy of its
                    ' original values.
                    ReadRowSecurityleveldetails()

                    If (rowSecurityLevelDetails.RowState = DataRowState.Added) Then
                        ' Gx_mode is set explicitly per branch, so the concurrency check and
                        ' the events see exactly Insert, Delete or Update.
                        Gx_mode = StatementType.Insert
                        InsertSecurityleveldetails()
                    Else
                        If _Gxremove17 Then
                            Gx_mode = StatementType.Delete
                            DeleteSecurityleveldetails()
                        Else
                            Gx_mode = StatementType.Update
                            UpdateSecurityleveldetails()
                        End If
                    End If

                End If
            End If
        Next rowSecurityLevelDetails
    End Sub

    ''' <summary>
    ''' Detail processing overwrites Gx_mode, so it is saved and restored for the level-level
    ''' steps that follow.
    ''' </summary>
    Private Sub ProcessLevelSecuritylevel()
        sMode40 = Gx_mode
        ProcessNestedLevelSecurityleveldetails()
        Gx_mode = sMode40
    End Sub

    ''' <summary>
    ''' Holds the SQL text that ScanStartSecuritylevel builds for the level scan.
    ''' </summary>
    Private scmdbuf As String
    Private Sub EndLevelSecuritylevel()
        ' Performs no work for any mode.
        If Not Gx_mode = StatementType.Insert Then
            ' Nothing required at this moment.
        End If
    End Sub


    ''' <summary>
    ''' Builds one of three level queries, all under NOLOCK and ordered by SecurityLevelID, then
    ''' opens the reader and loads its first row.
    ''' </summary>
    Private Sub ScanStartSecuritylevel(ByVal startRow As Integer, ByVal maxRows As Integer)
        connSecurityLevelSelect4 = dsDefault.GetReadOnlyConnection()
        If (maxRows >= 0) Then 'Optimize takes precedence over paging if maxRows is negative
            ' The first page needs no skipping: TOP maxRows of all levels; maxRows 0 returns
            ' no rows.
            If (startRow = 0) Then
                scmdbuf = "SELECT TOP " + maxRows.ToString() + "  [SecurityLevelID], [SecurityLevelDescription], [SecurityLevelActive] FROM [SecurityLevel] (NOLOCK) ORDER BY [SecurityLevelID]"
            Else
                ' Later pages skip the startRow lowest IDs with NOT IN and take the next
                ' maxRows; for startRow 20 and maxRows 10 the inner query takes IDs 1st to
                ' 20th, the middle one the next 10, and the outer query returns those rows by
                ' ID.
                scmdbuf = "SELECT [SecurityLevelID], [SecurityLevelDescription], [SecurityLevelActive] FROM [SecurityLevel] (NOLOCK) WHERE [SecurityLevelID] IN ( SELECT TOP " + maxRows.ToString() + " [SecurityLevelID]  FROM [SecurityLevel] (NOLOCK) WHERE [SecurityLevelID] NOT IN ( SELECT TOP " + startRow.ToString() + " [SecurityLevelID]  FROM [SecurityLevel] (NOLOCK) ORDER BY [SecurityLevelID]) ORDER BY [SecurityLevelID]) ORDER BY [SecurityLevelID]"
            End If
        Else
            ' A negative maxRows loads every level.
            scmdbuf = "SELECT [SecurityLevelID], [SecurityLevelDescription], [SecurityLevelActive] FROM [SecurityLevel] (NOLOCK) ORDER BY [SecurityLevelID] "
        End If

        cmSecurityLevelSelect4 = connSecurityLevelSelect4.GetCommand(scmdbuf _
                , False)

        SecurityLevelSelect4 = cmSecurityLevelSelect4.FetchData()
        ' Reset first so an empty result leaves RcdFound40 at 0 and LoadDataSecuritylevel adds
        ' nothing.
        RcdFound40 = 0
        ScanLoadSecuritylevel()
    End Sub
    Private Sub ScanNextSecuritylevel()
        ' The Boolean from Read becomes HasMoreRows, which ScanLoadSecuritylevel checks to
        ' detect the end.
        cmSecurityLevelSelect4.HasMoreRows = SecurityLevelSelect4.Read()
        RcdFound40 = 0
        ScanLoadSecuritylevel()
    End Sub
    Private Sub ScanLoadSecuritylevel()
        ' Gx_mode is Select for every row read during loading.
        Gx_mode = StatementType.Select
        If cmSecurityLevelSelect4.HasMoreRows Then
            RcdFound40 = 1
            ' All three columns are copied into the current blank level row.
            rowSecurityLevel("SecurityLevelID") = dsDefault.Db.GetInt32(SecurityLevelSelect4, 0)
            rowSecurityLevel("SecurityLevelDescription") = dsDefault.Db.GetString(SecurityLevelSelect4, 1)
            rowSecurityLevel("SecurityLevelActive") = dsDefault.Db.GetBoolean(SecurityLevelSelect4, 2)
        End If
    End Sub
    ''' <summary>
    ''' Closes the level reader, then releases its connection.
    ''' </summary>
    Private Sub ScanEndSecuritylevel()
        SecurityLevelSelect4.Close()
        dsDefault.CloseConnection(connSecurityLevelSelect4)
    End Sub

    ''' After Confirm
    Private Sub AfterConfirmSecuritylevel()
        ' The event carries the current Gx_mode, so handlers see Insert, Update or Delete.
        OnSecurityLevelUpdating(New SecurityLevelEventArgs(rowSecurityLevel, Gx_mode))
    End Sub


    ''' <summary>
    ''' A new detached row, filled by the scan and added only when a database row was read.
    ''' </summary>
    Private Sub CreateNewRowSecuritylevel()
        rowSecurityLevel = SecurityLevelSet.SecurityLevel.NewSecurityLevelRow()
    End Sub
    ''' <summary>
    ''' Makes a blank row, opens the level scan with the paging arguments, then runs the load
    ''' loop.
    ''' </summary>
    Private Sub LoadChildSecuritylevel(ByVal startRow As Integer, ByVal maxRows As Integer)
        CreateNewRowSecuritylevel()

        ' Define the command.
        ScanStartSecuritylevel(startRow, maxRows)

        LoadDataSecuritylevel(maxRows)
    End Sub
    ''' <summary>
    ''' BeginLoadData on both tables turns off notifications, index maintenance and constraints
    ''' while rows are added, and EndLoadData turns them back on.
    ''' </summary>
    Private Sub LoadDataSecuritylevel(ByVal maxRows As Integer)
        Dim nCnt As Integer
        SecurityLevelSet.SecurityLevelDetails.BeginLoadData()
        SecurityLevelSet.SecurityLevel.BeginLoadData()
        nCnt = 0
        ' RcdFound40 comes from the first row loaded by ScanStartSecuritylevel; with no rows
        ' the loop is skipped but the reader is still closed below.
        If Not (RcdFound40 = 0) Then
            ScanLoadSecuritylevel()

            ' Stops at the end of the reader or after maxRows rows; with maxRows -1 nCnt never
            ' equals it, so every row is loaded, and with maxRows 0 none are.
            While Not (RcdFound40 = 0 OrElse nCnt = maxRows)
                nCnt += 1

                ' Populate Row
                LoadRowSecuritylevel()

                ' Create a new row for the next loop
                CreateNewRowSecuritylevel()

                ' Grab the next row.
                ScanNextSecuritylevel()
            End While

        End If
        ' Runs whether or not any level was found, so the reader and connection are always
        ' released.
        ScanEndSecuritylevel()
        ' Constraints come back on here, so a constraint broken by the loaded rows raises an
        ' exception at this point.
        SecurityLevelSet.SecurityLevelDetails.EndLoadData()
        SecurityLevelSet.SecurityLevel.EndLoadData()
    End Sub


    ''' <summary>
    ''' Copies the current level's ID into the blank detail row, which the detail query uses as
    ''' its filter.
    ''' </summary>
    Private Sub CreateNewRowSecurityleveldetails()
        rowSecurityLevelDetails = SecurityLevelSet.SecurityLevelDetails.NewSecurityLevelDetailsRow()
        rowSecurityLevelDetails.SecurityLevelID = rowSecurityLevel.SecurityLevelID
    End Sub
    ''' <summary>
    ''' Makes a blank detail row, opens the detail scan, then loads every detail row of the
    ''' level.
    ''' </summary>
    Private Sub LoadChildSecurityleveldetails()
        CreateNewRowSecurityleveldetails()

        ' Define the command.
        ScanStartSecurityleveldetails()

        LoadDataSecurityleveldetails()
    End Sub
    ''' <summary>
    ''' Adds the current row and reads the next one until RcdFound43 drops to 0, then closes the
    ''' detail reader.
    ''' </summary>
    Private Sub LoadDataSecurityleveldetails()
        Do While Not (RcdFound43 = 0)
            ' Populate Row
            LoadRowSecurityleveldetails()

            ' Create a new row for the next loop
            CreateNewRowSecurityleveldetails()

            ' Grab the next row.
            ScanNextSecurityleveldetails()
        Loop
        ScanEndSecurityleveldetails()
    End Sub
    ''' <summary>
    ''' Adds the filled level row to the SecurityLevel table.
    ''' </summary>
    Private Sub AddRowSecuritylevel()
        SecurityLevelSet.SecurityLevel.AddSecurityLevelRow(rowSecurityLevel)
    End Sub
    ''' <summary>
    ''' Set by ReadRowSecuritylevel and compared with the stored row in
    ''' CheckOptimisticConcurrencySecuritylevel; Initialize sets them to new placeholder
    ''' objects.
    ''' </summary>
    Private m__SecurityLevelDescriptionOriginal As Object
    Private m__SecurityLevelActiveOriginal As Object


    ''' <summary>
    ''' Raised after a detail row's statement has run and inside Update's transaction, so an
    ''' exception from a handler rolls back the whole save.
    ''' </summary>
    Public Event SecurityLevelDetailsUpdated As SecurityLevelDetailsUpdateEventHandler
    Private Sub OnSecurityLevelDetailsUpdated(ByVal e As SecurityLevelDetailsEventArgs)
        RaiseEvent SecurityLevelDetailsUpdated(Me, e)
    End Sub

    ''' <summary>
    ''' Raised before a detail row's statement runs; an exception from a handler stops the save
    ''' and rolls it back.
    ''' </summary>
    Public Event SecurityLevelDetailsUpdating As SecurityLevelDetailsUpdateEventHandler
    Private Sub OnSecurityLevelDetailsUpdating(ByVal e As SecurityLevelDetailsEventArgs)
        RaiseEvent SecurityLevelDetailsUpdating(Me, e)
    End Sub

    ''' <summary>
    ''' Raised after a level's INSERT, UPDATE or DELETE and before its detail rows are finished;
    ''' a handler exception rolls back the save.
    ''' </summary>
    Public Event SecurityLevelUpdated As SecurityLevelUpdateEventHandler
    Private Sub OnSecurityLevelUpdated(ByVal e As SecurityLevelEventArgs)
        RaiseEvent SecurityLevelUpdated(Me, e)
    End Sub

    ''' <summary>
    ''' Raised before a level's statement runs; a handler exception stops the save and rolls it
    ''' back.
    ''' </summary>
    Public Event SecurityLevelUpdating As SecurityLevelUpdateEventHandler
    Private Sub OnSecurityLevelUpdating(ByVal e As SecurityLevelEventArgs)
        RaiseEvent SecurityLevelUpdating(Me, e)
    End Sub

    ''' <summary>
    ''' Do any cleanup required at the end of a database access.
    ''' </summary>
    Protected Sub Cleanup()
        ' Disposes the data store created by InitializeMembers; every public entry point makes
        ' a new one before its next access.
        dsDefault.Dispose()
    End Sub

    ''' <summary>
    ''' Perform any initialization required before making a database
    ''' access.
    ''' </summary>
    Private Sub Initialize()
        ' Messages for every exception thrown here come from this resource manager.
        resManager = Deklarit.Utils.ResourceManager.Instance
        RcdFound40 = 0
        _Gxremove = False
        _Gxremove17 = False
        RcdFound43 = 0
        ' Placeholder objects until ReadRowSecuritylevel captures the real original values.
        m__SecurityLevelDescriptionOriginal = New Object()
        m__SecurityLevelActiveOriginal = New Object()
        scmdbuf = ""

        ' Set the Transaction context for the current Thread.
        If Transaction Is Nothing Then
            ' Only when no transaction was set, the one stored in the current thread's
            ' "_Deklarit_Transaction" data slot is taken, so Update can join it.
            Transaction = CType(System.Threading.Thread.GetData(System.Threading.Thread.GetNamedDataSlot("_Deklarit_Transaction")), IDbTransaction)
        End If
    End Sub

    ''' <summary>
    ''' Passes the detail row and its statement type to the detail events; a handler can replace
    ''' Row on the args, but the adapter keeps using its own field.
    ''' </summary>
    Public Class SecurityLevelDetailsEventArgs
        Inherits EventArgs

        Public _statementType As StatementType
        Public _dataRow As SecurityLevelDataSet.SecurityLevelDetailsRow

        Public Sub New(ByVal row As SecurityLevelDataSet.SecurityLevelDetailsRow, ByVal statementType As StatementType)
            _dataRow = row
            _statementType = statementType
        End Sub

        Public ReadOnly Property StatementType() As StatementType
            Get
                Return _statementType
            End Get
        End Property

        Public Property Row() As SecurityLevelDataSet.SecurityLevelDetailsRow
            Get
                Return _dataRow
            End Get
            Set(ByVal value As SecurityLevelDataSet.SecurityLevelDetailsRow)
                _dataRow = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Passes the level row and its statement type to the level events; a handler can replace
    ''' Row on the args, but the adapter keeps using its own field.
    ''' </summary>
    Public Class SecurityLevelEventArgs
        Inherits EventArgs

        Public _statementType As StatementType
        Public _dataRow As SecurityLevelDataSet.SecurityLevelRow

        Public Sub New(ByVal row As SecurityLevelDataSet.SecurityLevelRow, ByVal statementType As StatementType)
            _dataRow = row
            _statementType = statementType
        End Sub

        ''' <exclude/>
        Public ReadOnly Property StatementType() As StatementType
            Get
                Return _statementType
            End Get
        End Property

        ''' <exclude/>
        Public Property Row() As SecurityLevelDataSet.SecurityLevelRow
            Get
                Return _dataRow
            End Get
            Set(ByVal value As SecurityLevelDataSet.SecurityLevelRow)
                _dataRow = value
            End Set
        End Property

    End Class


    ' ------------------------------------------------------------------
    ' Exceptions
    ' ------------------------------------------------------------------
    '

    ''' <summary>
    ''' Raised when an Attempt is made to Load a table(s) from the
    ''' database and no data is found
    ''' </summary>
    <Serializable()> _
    Public Class SecurityLevelNotFoundException
        Inherits Deklarit.DataNotFoundException
        ''' <summary>
        ''' Thrown by Fill(dataSet, securityLevelID) when FillBySecurityLevelID finds no level
        ''' with that ID.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub

        Public Sub New(ByVal message As String, ByVal inner As Exception)
            MyBase.New(message, inner)
        End Sub

        ''' <summary>
        ''' The serialization constructor lets the exception be rebuilt after being passed
        ''' across a serialization boundary, as the Serializable attribute allows.
        ''' </summary>
        Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub

    End Class


    ''' <summary>
    ''' Raised when an attempt is made to change a row in the SecurityLevelDetails table
    ''' which is currently locked on the database.
    ''' </summary>
    <Serializable()> _
    Public Class SecurityLevelDetailsDataLockedException
        Inherits Deklarit.DataLockedException

        ''' <summary>
        ''' Thrown by CheckOptimisticConcurrencySecurityleveldetails when the command reports
        ''' the detail row as locked.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub

        Public Sub New(ByVal message As String, ByVal inner As Exception)
            MyBase.New(message, inner)
        End Sub

        Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub

    End Class

    ''' <summary>
    ''' Raised when an attempt is made to change a row in the SecurityLevelDetails table
    ''' which was modified by another user.
    ''' 
    ''' The actual data which was changed may or may not have been the
    ''' columns which this programs was updating.
    ''' </summary>
    <Serializable()> _
    Public Class SecurityLevelDetailsDataChangedException
        Inherits Deklarit.DataChangedException

        ''' <summary>
        ''' Thrown by CheckOptimisticConcurrencySecurityleveldetails when no stored detail row
        ''' matches the row's three values.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub

        Public Sub New(ByVal message As String, ByVal inner As Exception)
            MyBase.New(message, inner)
        End Sub

        Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub

    End Class

    ''' <summary>
    ''' Raised when an attempt is made to insert or upate a row in the SecurityLevelDetails table
    ''' in such a way that multiple rows would have the same primary key.
    ''' </summary>
    <Serializable()> _
    Public Class SecurityLevelDetailsDuplicateKeyException
        Inherits Deklarit.DuplicateKeyException

        ''' <summary>
        ''' Thrown by InsertSecurityleveldetails when the INSERT reports a duplicate key.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub

        Public Sub New(ByVal message As String, ByVal inner As Exception)
            MyBase.New(message, inner)
        End Sub

        Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub

    End Class

    ''' <summary>
    ''' Raised when an attempt is made to change a row in the SecurityLevel table
    ''' which is currently locked on the database.
    ''' </summary>
    <Serializable()> _
    Public Class SecurityLevelDataLockedException
        Inherits Deklarit.DataLockedException

        ''' <summary>
        ''' Thrown by CheckOptimisticConcurrencySecuritylevel when the command reports the level
        ''' row as locked.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub

        Public Sub New(ByVal message As String, ByVal inner As Exception)
            MyBase.New(message, inner)
        End Sub

        Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub

    End Class

    ''' <summary>
    ''' Raised when an attempt is made to change a row in the SecurityLevel table
    ''' which was modified by another user.
    ''' 
    ''' The actual data which was changed may or may not have been the
    ''' columns which this programs was updating.
    ''' </summary>
    <Serializable()> _
    Public Class SecurityLevelDataChangedException
        Inherits Deklarit.DataChangedException

        ''' <summary>
        ''' Thrown by CheckOptimisticConcurrencySecuritylevel when the level is gone or its
        ''' description or active flag differ from the loaded values.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub

        Public Sub New(ByVal message As String, ByVal inner As Exception)
            MyBase.New(message, inner)
        End Sub

        Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub

    End Class

    ''' <summary>
    ''' Raised when a delete would break a relation defined in the database.
    ''' </summary>
    <Serializable()> _
    Public Class EmployeeInvalidDeleteException
        Inherits Deklarit.InvalidDeleteException

        ''' <summary>
        ''' Thrown by CheckDeleteErrorsSecuritylevel when an employee still refers to the level
        ''' being deleted.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub

        Public Sub New(ByVal message As String, ByVal inner As Exception)
            MyBase.New(message, inner)
        End Sub

        Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub

    End Class

    ''' <summary>
    ''' Handler signature for SecurityLevelDetailsUpdating and SecurityLevelDetailsUpdated.
    ''' </summary>
    Public Delegate Sub SecurityLevelDetailsUpdateEventHandler(ByVal sender As Object, ByVal e As SecurityLevelDetailsEventArgs)
    ''' <summary>
    ''' Handler signature for SecurityLevelUpdating and SecurityLevelUpdated.
    ''' </summary>
    Public Delegate Sub SecurityLevelUpdateEventHandler(ByVal sender As Object, ByVal e As SecurityLevelEventArgs)

End Class

#End Region

''' <summary>
''' What callers reach on SecurityLevelDataAdapter through this interface: IDataAdapter, the members the
''' adapter's Implements clauses name, and the fill overloads the grids call.
''' </summary>
Public Interface ISecurityLevelDataAdapter
  Inherits IDataAdapter
#Region "Interface Methods"
  Overloads Function Fill(ByVal dataSet As DataSet) As Integer
  Function FillPage(ByVal dataSet As SecurityLevelDataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
  Overloads Function Update(ByVal dataSet As DataSet) As Integer
#End Region
End Interface
