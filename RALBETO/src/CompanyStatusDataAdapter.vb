Imports System
Imports System.Data
Imports System.Data.SqlTypes
Imports System.Resources
Imports System.Threading

Imports Deklarit
Imports Deklarit.Data
Imports Deklarit.Utils

' ****************************************************************************
' ***** Class: CompanyStatusDataAdapter
' ****************************************************************************
Public Class CompanyStatusDataAdapter
    Inherits MarshalByRefObject
    Implements IDataAdapter, ICompanyStatusDataAdapter

    ''' <summary>
    ''' Dataset that the fill and update methods work on. Each public entry point first replaces it
    ''' with a fresh set in InitializeMembers, then with the caller's dataset.
    ''' </summary>
    Public CompanyStatusSet As CompanyStatusDataSet
    ''' <summary>
    ''' Handed to GetReadWriteConnection in Update. If it is still Nothing when Initialize runs, it
    ''' is taken from the thread's named data slot.
    ''' </summary>
    Public daCurrentTransaction As IDbTransaction
    ''' <summary>
    ''' Working row shared by the lookup, scan and save helpers. They read and write this field
    ''' instead of passing rows to each other, so the order of the calls decides which row they
    ''' touch.
    ''' </summary>
    Public rowCompanyStatus As CompanyStatusDataSet.CompanyStatusRow
    ''' <summary>
    ''' When set, Fill(dataSet) loads the single row whose key is the Value of element 0, instead of
    ''' loading the whole table.
    ''' </summary>
    Public fillDataParameters() As System.Data.SqlClient.SqlParameter

    ''' <summary>
    ''' Set to 1 when the last key lookup or scan step landed on a record, and 0 otherwise.
    ''' FillByCompanyStatusID returns it as its result, and the load loop uses it as its stop
    ''' condition.
    ''' </summary>
    Private RcdFound50 As Int16
	Private scmdbuf As String
	''' <summary>
	''' True while the row being saved is in Deleted state. Update checks it to send the row to
	''' Delete instead of UpdateCompanystatus.
	''' </summary>
	Private _Gxremove As Boolean

    ''' <summary>
    ''' Does no setup. Every public operation calls InitializeMembers itself, so each call starts
    ''' with a new DataStore and reset state.
    ''' </summary>
    Sub New()
    End Sub

    ''' <summary>
    ''' A new DataStore is built on every call because Cleanup disposes the previous one at the end
    ''' of each operation.
    ''' </summary>
    Private Sub InitializeMembers()
        CompanyStatusSet = New CompanyStatusDataSet
        ' Runs before the DataStore is created. It resets per-call fields and adopts a thread
        ' transaction when none was set.
        Me.Initialize()
        dsDefault = New DataStore(New SqlServerHandler, Configuration.ConnectionString)
    End Sub

    ''' <summary>
    ''' Get/Set TransactionScope object
    ''' </summary>
    Public Property Transaction() As IDbTransaction
        Get
            ' Update passes this value to GetReadWriteConnection, so setting it before Update
            ' makes the save join the caller's transaction.
            Return daCurrentTransaction
        End Get
        Set(ByVal Value As IDbTransaction)
            daCurrentTransaction = Value
        End Set
    End Property

    ''' <summary>
    ''' See System.Data.IDataAdapter
    ''' </summary>
    Public Property MissingMappingAction() As System.Data.MissingMappingAction Implements IDataAdapter.MissingMappingAction
        Get
            ' Always reports Passthrough. The setter discards any value it is given.
            Return System.Data.MissingMappingAction.Passthrough
        End Get
        Set(ByVal Value As System.Data.MissingMappingAction)
        End Set
    End Property

    ''' <summary>
    ''' See System.Data.IDataAdapater
    ''' </summary>
    Public Property MissingSchemaAction() As System.Data.MissingSchemaAction Implements IDataAdapter.MissingSchemaAction
        Get
            ' Always reports Ignore. The setter discards any value it is given.
            Return System.Data.MissingSchemaAction.Ignore
        End Get
        Set(ByVal Value As System.Data.MissingSchemaAction)
        End Set
    End Property

    ''' <summary>
    ''' See System.Data.IDataAdapter
    ''' </summary>
    Public ReadOnly Property TableMappings() As System.Data.ITableMappingCollection Implements IDataAdapter.TableMappings
        Get
            ' A new empty collection is built on every read, so mappings added to it are not kept.
            TableMappings = New System.Data.Common.DataTableMappingCollection
        End Get
    End Property

    ''' <summary>
    ''' See System.Data.IDataAdapter
    ''' </summary>
    Public Overridable Function FillSchema(ByVal dataSet As DataSet, _
            ByVal schemaType As SchemaType) As DataTable() Implements IDataAdapter.FillSchema
        Dim schemaAry(dataSet.Tables.Count - 1) As DataTable
        dataSet.Tables.CopyTo(schemaAry, 0)
        Return schemaAry
    End Function

    ''' <summary>
    ''' Fill a CompanyStatusDataSet object
    ''' </summary>
    ''' <param name="dataSet">Reference to a CompanyStatusDataSet object</param>
    ''' <param name="dataRecord">Input data record</param>
    Public Overridable Function Fill(ByVal dataSet As CompanyStatusDataSet, _
            ByVal dataRecord As System.Data.IDataRecord) As Integer
        ' Takes the key from the record's CompanyStatusID column and uses the key overload, which
        ' throws when no row matches.
        Return Fill(dataSet, CType(dataRecord("CompanyStatusID"), Integer))
    End Function

    ''' <summary>
    ''' Fill a CompanyStatusDataSet object
    ''' </summary>
    ''' <param name="dataSet">Reference to a CompanyStatusDataSet object</param>
    ''' <param name="dataRecord">Input data row</param>
    Public Overridable Function Fill(ByVal dataSet As CompanyStatusDataSet, _
            ByVal dataRecord As System.Data.DataRow) As Integer
        ' Same as the record overload, but it reads the key from a DataRow.
        Return Fill(dataSet, CType(dataRecord("CompanyStatusID"), Integer))
    End Function

    ''' <summary>
    ''' Populates a CompanyStatusDataSet with data fetched
    ''' on the basis of a primary key
    ''' </summary>
    ''' <param name="dataSet">Reference to a CompanyStatusDataSet object</param>
    ''' <param name="companyStatusID">Parameter to index CompanyStatus</param>
    ''' <returns>True on success</returns>
    Public Overridable Function FillByCompanyStatusID( _
            ByVal dataSet As CompanyStatusDataSet, _
            ByVal companyStatusID As Integer) As Boolean

        ' This replaces any state left by an earlier call. The caller's dataset is swapped in on
        ' the next line.
        Me.InitializeMembers()
        Me.CompanyStatusSet = dataSet
        ' The new row is detached and holds only the key. GetByPrimaryKey fills its other columns,
        ' and it joins the table only when a record is found.
        Me.rowCompanyStatus = Me.CompanyStatusSet.CompanyStatus.NewCompanyStatusRow
        Me.rowCompanyStatus.CompanyStatusID = companyStatusID
        Try
            Me.LoadTablecompanystatus
            ' Rows added while loading are in Added state. Accepting them marks them Unchanged, so
            ' a later Update does not treat them as inserts.
            If (Me.RcdFound50 = 1) Then Me.rowCompanyStatus.AcceptChanges
        Finally
            ' Disposes the DataStore even when the lookup throws.
            Cleanup
        End Try
        ' Reports whether GetByPrimaryKey found the record. A missing key leaves the dataset
        ' unchanged and returns False.
        If (Me.RcdFound50 = 0) Then Return False
        Return True
    End Function

    ''' <summary>
    ''' Populates a CompanyStatusDataSet with data fetched
    ''' on the basis of a primary key
    ''' </summary>
    ''' <param name="dataSet">Reference to a CompanyStatusDataSet object</param>
    ''' <param name="companyStatusID">Parameter to index CompanyStatus</param>
    Public Overridable Function Fill( _
            ByVal dataSet As CompanyStatusDataSet,
            ByVal companyStatusID As Integer) As Integer

        ' Turns a missing row into CompanyStatusNotFoundException. On success it returns 1, the
        ' one row loaded.
        If Not FillByCompanyStatusID(dataSet, companyStatusID) Then

            ' The message comes from resource key "inex", with the table name as its only format
            ' argument.
            Throw New CompanyStatusNotFoundException( _
                String.Format( _
                    System.Globalization.CultureInfo.InvariantCulture, _
                    resourceManager.GetString("inex"), _
                    New Object() {"CompanyStatus"}))

        End If
        Return 1
    End Function

    ''' <summary>
    ''' Populates a CompanyStatusDataSet with data
    ''' </summary>
    ''' <param name="dataSet">Reference to a CompanyStatusDataSet object</param>
    Public Overridable Function Fill(ByVal dataSet As CompanyStatusDataSet) As Integer
        If Not fillDataParameters Is Nothing AndAlso Not fillDataParameters(0).Value Is Nothing Then
            ' The key is parsed from the parameter value's text, so Value 7 becomes "7" and then
            ' 7. Text that is not an integer makes Integer.Parse throw.
            Return Fill(dataSet, Integer.Parse(fillDataParameters(0).Value.ToString()))
        Else
            Try
                Me.InitializeMembers()
                Me.CompanyStatusSet = dataSet
                Dim rowsBefore As Integer = dataSet.CompanyStatus.Rows.Count
                ' A startRow of 0 with a negative maxRows selects every row with no TOP clause.
                ' The load loop never stops on the count, because its counter starts at 0 and only
                ' rises.
                Me.LoadChildcompanystatus(0, -1)
                dataSet.AcceptChanges
                Return dataSet.CompanyStatus.Rows.Count - rowsBefore
            Finally
                Cleanup
            End Try
        End If
        Return 0
    End Function

    ''' <summary>
    ''' See System.Data.IDataAdapter
    ''' </summary>
    Public Overridable Function Fill(ByVal dataSet As System.Data.DataSet) As Integer Implements System.Data.IDataAdapter.Fill, ICompanyStatusDataAdapter.Fill
        ' The field is set only when the argument is a CompanyStatusDataSet; a dataset of another
        ' type leaves it Nothing and is merged below. Because the field is typed, the next call
        ' goes to the typed Fill overload.
        CompanyStatusSet = TryCast(dataSet, CompanyStatusDataSet)
        If Not CompanyStatusSet Is Nothing Then
            Return Fill(CompanyStatusSet)
        ElseIf dataSet Is Nothing Then
            Throw New ArgumentNullException("dataSet")
        Else
            CompanyStatusSet = New CompanyStatusDataSet
            Dim rowsAdded As Integer = Me.Fill(CompanyStatusSet)
            dataSet.Merge(CompanyStatusSet)
            Return rowsAdded
        End If
    End Function

    ''' <summary>
    ''' Populates a page of rows into a CompanyStatusDataSet
    ''' </summary>
    ''' <param name="dataSet">Reference to a CompanyStatusDataSet object</param>
    ''' <param name="startRow">Start row</param>
    ''' <param name="maxRows">Number of rows to fetch</param>
    Public Overridable Function FillPage(ByVal dataSet As CompanyStatusDataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
        Me.InitializeMembers()
        Me.CompanyStatusSet = dataSet
        Try
            ' Loads rows startRow+1 through startRow+maxRows in CompanyStatusID order. For
            ' example, startRow 20 and maxRows 10 loads the 21st to the 30th rows.
            Me.LoadChildcompanystatus(startRow, maxRows)
            dataSet.AcceptChanges
        Finally
            Me.Cleanup
        End Try
        Return 0
    End Function

   	''' <summary>
	''' Count total number of records.
	''' </summary>
	''' <returns>number of records</returns>
	Public Overridable Function GetRecordCount() As Integer
		' Needed because GetInternalRecordCount uses dsDefault, which only InitializeMembers
		' creates.
		Me.InitializeMembers
		Try
			Return GetInternalRecordCount
		Finally
			Cleanup
		End Try
	End Function

    ''' <summary>
	''' Count total number of records.
	''' </summary>
	''' <returns>number of records</returns>
	Private Function GetInternalRecordCount() As Integer
        Me.connCompanyStatusSelect1 = Me.dsDefault.GetReadOnlyConnection
        ' NOLOCK reads without taking shared locks, so the count can include rows from
        ' transactions that are not yet committed.
        Me.cmCompanyStatusSelect1 = Me.connCompanyStatusSelect1.GetCommand("SELECT COUNT(*) FROM [CompanyStatus] (NOLOCK) ", false)
        Me.CompanyStatusSelect1 = Me.cmCompanyStatusSelect1.FetchData
		' A null first column is reported as 0.
		If Me.CompanyStatusSelect1.IsDBNull(0) Then
			GetInternalRecordCount = 0
		Else
			GetInternalRecordCount = Me.CompanyStatusSelect1.GetInt32(0)
		End If
        ' Closes the reader and returns the read-only connection to the DataStore.
        Me.CompanyStatusSelect1.Close
        Me.dsDefault.CloseConnection(Me.connCompanyStatusSelect1)
		Return GetInternalRecordCount
	End Function

    ''' <summary>
    ''' Creates the one-element parameter array on the first call only, with an Int parameter named
    ''' CompanyStatusID. Later calls return the same array, so a Value the caller sets on it is what
    ''' Fill(dataSet) reads.
    ''' </summary>
    Public Overridable Function GetFillParameters() As IDataParameter() Implements IDataAdapter.GetFillParameters
    	If fillDataParameters Is Nothing Then
    		Dim primaryKey0 = _
				New System.Data.SqlClient.SqlParameter( _
					"CompanyStatusID", _
					System.Data.SqlDbType.Int)
    		fillDataParameters = New System.Data.SqlClient.SqlParameter() {primaryKey0}
    	End If
    	Return fillDataParameters
    End Function	

    ''' <summary>
    ''' Issues Insert, Update and Delete calls for every row in a modified
    ''' CompanyStatusDataRow.
    ''' </summary>
    ''' <param name="dataSet">Reference to a CompanyStatusDataSet object</param>
    ''' <returns>0 if nothing was updated, number of rows updated otherwise</returns>
    Public Overridable Function Update(ByVal dataSet As System.Data.DataSet) As Integer Implements System.Data.IDataAdapter.Update, ICompanyStatusDataAdapter.Update

        ' Every row in the table is handled inside one transaction. Any exception rolls back all
        ' of them and is rethrown, and the method returns 0 on success.
        Dim typedSet As CompanyStatusDataSet = CType(dataSet, CompanyStatusDataSet)
        Me.InitializeMembers

        ' The connection is taken before the null check, using the caller's transaction if one was
        ' set.
        Me.connDefault = Me.dsDefault.GetReadWriteConnection(daCurrentTransaction)

        CompanyStatusSet = typedSet
        If Not Me.CompanyStatusSet Is Nothing Then

            Try

                ' Inserts, updates and deletes for all rows share this transaction. The UPDLOCK
                ' taken by the concurrency check is therefore held until Commit or Rollback.
                Me.connDefault.BeginTransaction
                Dim dataRow As CompanyStatusDataSet.CompanyStatusRow
                For Each dataRow In Me.CompanyStatusSet.CompanyStatus
                    ' The save helpers read the shared field, so it must point at the current row
                    ' before they run.
                    Me.rowCompanyStatus = dataRow

                    If Deklarit.Data.Helpers.IsRowChanged(rowCompanyStatus) Then
                        ' Must run before choosing the statement. It sets Gx_mode, captures the
                        ' original values for the concurrency check, sets _Gxremove, and replaces
                        ' the working row for deleted rows.
                        ReadRowCompanystatus
                        If rowCompanyStatus.RowState = DataRowState.Added Then
                            Me.InsertCompanystatus
                        ElseIf (Me._Gxremove = true) Then
                            Delete
                        Else
                            Me.UpdateCompanystatus
                        End If
                    End If
                Next
                Me.connDefault.Commit
                ' Clears the row states, so a dataset saved without errors no longer shows these
                ' rows as changed.
                dataSet.AcceptChanges
            Catch e As Exception
                ' Undoes every statement issued for every row in this call, then passes the same
                ' exception object on.
                Me.connDefault.Rollback
                Throw e
            Finally
                Cleanup
            End Try

        Else
            ' A Nothing dataset raises ArgumentException, with its message taken from resource key
            ' "nulldset".
            Cleanup
            Throw New ArgumentException(resourceManager.GetString("nulldset"))
        End If
        Return 0
    End Function

    ''' <summary>
    ''' Looks the key up and adds the row only when a record exists, so a missing key adds nothing.
    ''' </summary>
    Private Sub LoadTableCompanystatus()
        Me.GetByPrimaryKey
        If Me.RcdFound50 = 1 Then
            Me.AddRowCompanystatus
        End If
    End Sub

    Private Sub LoadRowCompanystatus()
        Me.AddRowCompanystatus
    End Sub

    Private Sub ReadRowCompanystatus()
        ' Derives the statement mode from the row state. CheckOptimisticConcurrencyCompanystatus
        ' and the Updating event both rely on this mode.
        Me.Gx_mode = Utils.Mode.FromRowState(Me.rowCompanyStatus.RowState)

        If rowCompanyStatus.RowState <> DataRowState.Added Then

            ' For rows that came from the database, the Original version holds the values as they
            ' were loaded. The concurrency check compares these against the current record.
            m__CompanyStatusDescriptionOriginal = rowCompanyStatus("CompanyStatusDescription", DataRowVersion.Original)
            m__CompanyStatusActiveOriginal = rowCompanyStatus("CompanyStatusActive", DataRowVersion.Original)

        Else

            ' An Added row has no Original version, so its current values are kept. They are not
            ' compared, because the check is skipped in Insert mode.
            m__CompanyStatusDescriptionOriginal = rowCompanyStatus("CompanyStatusDescription")
            m__CompanyStatusActiveOriginal = rowCompanyStatus("CompanyStatusActive")

        End If

        Me._Gxremove = (rowCompanyStatus.RowState = DataRowState.Deleted)
        If Me._Gxremove = True Then
            ' The current values of a deleted row cannot be read. The working row therefore
            ' becomes the copy from CloneOriginalDataRow, and Delete reads the key from that copy.
            Me.rowCompanyStatus = CType(DataSetUtil.CloneOriginalDataRow(rowCompanyStatus),CompanyStatusDataSet.CompanyStatusRow)
        End If

    End Sub

    Private Sub GetByPrimaryKey()

        Dim connFindByPrimaryKey As Deklarit.Data.ReadOnlyConnection = Me.dsDefault.GetReadOnlyConnection
        ' NOLOCK read by key. The columns are read back by position in the order this SELECT lists
        ' them.
        Dim cmFindByPrimaryKey As Deklarit.Data.ReadOnlyCommand = _
            connFindByPrimaryKey.GetCommand("SELECT [CompanyStatusID], [CompanyStatusDescription], [CompanyStatusActive] FROM [CompanyStatus] (NOLOCK) WHERE [CompanyStatusID] = @CompanyStatusID ", False)
        ' The parameter is added only when the command has none, so a command that already carries
        ' it does not get a second one.
        If cmFindByPrimaryKey.IDbCommand.Parameters.Count = 0 Then
            cmFindByPrimaryKey.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@CompanyStatusID", SqlDbType.Int))
        End If
        cmFindByPrimaryKey.SetParameter(0, rowCompanyStatus("CompanyStatusID"))
        Dim FindByPrimaryKey As System.Data.IDataReader = cmFindByPrimaryKey.FetchData
        If cmFindByPrimaryKey.HasMoreRows Then
            Me.RcdFound50 = 1
			' Overwrites the row's columns with the stored values. The key is rewritten with the
			' value read from the database.
			Me.rowCompanyStatus("CompanyStatusID") = dsDefault.Db.GetInt32(FindByPrimaryKey, 0)
Me.rowCompanyStatus("CompanyStatusDescription") = dsDefault.Db.GetString(FindByPrimaryKey, 1)
Me.rowCompanyStatus("CompanyStatusActive") = dsDefault.Db.GetBoolean(FindByPrimaryKey, 2)
            ' Gx_mode is saved, set to Select and restored, so the lookup leaves the mode as it
            ' found it.
            Me.sMode50 = Me.Gx_mode
            Me.Gx_mode = System.Data.StatementType.Select
            Me.Gx_mode = Me.sMode50
        Else
            Me.RcdFound50 = 0
        End If
        ' The reader is closed and the connection released on both the found and not-found paths.
        FindByPrimaryKey.Close
        Me.dsDefault.CloseConnection(connFindByPrimaryKey)

    End Sub

    ''' <summary>
    ''' For modes other than Insert, this re-reads the record with UPDLOCK inside the write
    ''' transaction. A record that is missing or differs from the captured originals raises
    ''' CompanyStatusDataChangedException. For example, if the row was loaded with description A and
    ''' another user has since saved B, comparing A with B throws, and Update rolls back.
    ''' </summary>
    Private Sub CheckOptimisticConcurrencyCompanystatus()

        Dim aErrorDescriptor As Object()
        If (Me.Gx_mode <> System.Data.StatementType.Insert) Then
            Dim cmConcurrency As Deklarit.Data.ReadWriteCommand = connDefault.GetCommand("SELECT [CompanyStatusID], [CompanyStatusDescription], [CompanyStatusActive] FROM [CompanyStatus] (UPDLOCK) WHERE [CompanyStatusID] = @CompanyStatusID ", false)
            If cmConcurrency.IDbCommand.Parameters.Count = 0 Then
                cmConcurrency.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@CompanyStatusID", SqlDbType.Int))
            End If
            cmConcurrency.SetParameter(0, rowCompanyStatus("CompanyStatusID"))
            Dim rcdConcurrency As System.Data.IDataReader = cmConcurrency.FetchData
            ' A lock held by another session is reported as CompanyStatusDataLockedException,
            ' using resource key "lock". The reader is closed first.
            If cmConcurrency.Locked Then
                rcdConcurrency.Close
                aErrorDescriptor = New Object(0) {}
                aErrorDescriptor(0) = "CompanyStatus"
                Throw New CompanyStatusDataLockedException(String.Format(System.Globalization.CultureInfo.InvariantCulture, resourceManager.GetString("lock"), aErrorDescriptor))
            End If

            ' OrElse short-circuits, so the column getters are never called when no record came
            ' back. The description is compared with ObjectStringEquals and the active flag with
            ' Equals on the boxed Boolean.
            If (((((Not cmConcurrency.HasMoreRows OrElse Not Deklarit.Utils.StringUtil.ObjectStringEquals(m__CompanyStatusDescriptionOriginal, dsDefault.Db.GetString(rcdConcurrency, 1))) OrElse Not m__CompanyStatusActiveOriginal.Equals(dsDefault.Db.GetBoolean(rcdConcurrency, 2))))) ) Then
                rcdConcurrency.Close
                aErrorDescriptor = New Object(0) {}
                aErrorDescriptor(0) = "CompanyStatus"
                Throw New CompanyStatusDataChangedException(String.Format(System.Globalization.CultureInfo.InvariantCulture, resourceManager.GetString("waschg"), aErrorDescriptor))
            End If
            rcdConcurrency.Close
        End If

    End Sub

    ''' <summary>
    ''' Runs in Insert mode, so the concurrency check does nothing. The statement returns the new
    ''' identity in the same round trip.
    ''' </summary>
    Private Sub InsertCompanystatus()

        CheckOptimisticConcurrencyCompanystatus
        
        ' The Updating event fires before the parameters are read from the row. Edits a handler
        ' makes to the row's description or active flag are therefore what gets written.
        AfterConfirmCompanystatus

        Dim command As Deklarit.Data.ReadWriteCommand = connDefault.GetCommand("INSERT INTO [CompanyStatus] ([CompanyStatusDescription], [CompanyStatusActive]) VALUES (@CompanyStatusDescription, @CompanyStatusActive); SELECT SCOPE_IDENTITY()", False)
        
        Dim autoKeyInsert As System.Data.IDataReader

        If command.IDbCommand.Parameters.Count = 0 Then
            ' The description is declared VarChar of size 200, which caps how much text is sent to
            ' the server.
            command.IDbCommand.Parameters.Add(NEW System.Data.SqlClient.SqlParameter("@CompanyStatusDescription", SqlDbType.VarChar, 200))
            command.IDbCommand.Parameters.Add(NEW System.Data.SqlClient.SqlParameter("@CompanyStatusActive", SqlDbType.Bit))
        End If
        command.SetParameter(0, rowCompanyStatus("CompanyStatusDescription"))
        command.SetParameter(1, rowCompanyStatus("CompanyStatusActive"))
        autoKeyInsert = command.FetchData
        ' SCOPE_IDENTITY returns a numeric value, so it is read as Decimal and converted. An
        ' identity of 42 becomes 42D and then the key 42 on the row.
        rowCompanyStatus.CompanyStatusID = Convert.ToInt32(autoKeyInsert.GetDecimal(0))
        autoKeyInsert.Close()
        If command.DupKey Then
        End If

        ' Fires after the insert, so handlers see the row with its new key.
        Me.OnCompanyStatusUpdated( _
            New CompanyStatusEventArgs( _
                rowCompanyStatus, System.Data.StatementType.Insert))

        EndLevelCompanystatus

    End Sub

    Private Sub UpdateCompanystatus()

        ' Runs the check, then the Updating event, then the statement, then the Updated event.
        ' Insert and Delete use the same order.
        CheckOptimisticConcurrencyCompanystatus
        
        AfterConfirmCompanystatus

        Dim command As Deklarit.Data.ReadWriteCommand = connDefault.GetCommand("UPDATE [CompanyStatus] SET [CompanyStatusDescription]=@CompanyStatusDescription, [CompanyStatusActive]=@CompanyStatusActive  WHERE [CompanyStatusID] = @CompanyStatusID", FALSE)

        If command.IDbCommand.Parameters.Count = 0 Then
            command.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@CompanyStatusDescription", SqlDbType.VarChar, 200))
            command.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@CompanyStatusActive", SqlDbType.Bit))
            command.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@CompanyStatusID", SqlDbType.Int))
        End If

        ' The ordinals follow the order the parameters were added: the two SET values first, then
        ' the WHERE key.
        command.SetParameter(0, rowCompanyStatus("CompanyStatusDescription"))
        command.SetParameter(1, rowCompanyStatus("CompanyStatusActive"))
        command.SetParameter(2, rowCompanyStatus("CompanyStatusID"))
        command.ExecuteStmt
        Me.OnCompanyStatusUpdated( _
            New CompanyStatusEventArgs( _
                rowCompanyStatus, System.Data.StatementType.Update))

        EndLevelCompanystatus

    End Sub

    Private Sub Delete()

        ' Set before the check, so the record is re-read and compared, and the Updating event
        ' reports Delete.
        Me.Gx_mode = System.Data.StatementType.Delete
        CheckOptimisticConcurrencyCompanystatus
        
        AfterConfirmCompanystatus
        
        Dim command As Deklarit.Data.ReadWriteCommand = connDefault.GetCommand("DELETE FROM [CompanyStatus]  WHERE [CompanyStatusID] = @CompanyStatusID", False)

        If command.IDbCommand.Parameters.Count = 0 Then
            command.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@CompanyStatusID", SqlDbType.Int))
        End If
		command.ErrorMask = 2
        ' The key comes from the working row, which for a deleted row is the copy made in
        ' ReadRowCompanystatus.
        command.SetParameter(0, rowCompanyStatus("CompanyStatusID"))
        command.ExecuteStmt

        Me.OnCompanyStatusUpdated( _
            New CompanyStatusEventArgs( _
                rowCompanyStatus, System.Data.StatementType.Delete))

        ' Marks the working row deleted only after the Updated event, so handlers can still read
        ' its values.
        rowCompanyStatus.Delete

        ' Saves the mode and restores it around EndLevelCompanystatus, leaving Gx_mode as it was
        ' before that call.
        Me.sMode50 = Me.Gx_mode
        Me.Gx_mode = System.Data.StatementType.Delete
        EndLevelCompanystatus
        Me.Gx_mode = Me.sMode50
    End Sub

    Private Sub EndLevelCompanystatus()
        If (Me.Gx_mode <> System.Data.StatementType.Insert) Then
        End If
    End Sub

    Private Sub ScanStartCompanystatus(ByVal startRow As Integer, ByVal maxRows As Integer)
        Me.connCompanyStatusSelect4 = Me.dsDefault.GetReadOnlyConnection
		' A negative maxRows reads the whole table. Otherwise startRow 0 uses a plain TOP, and any
		' other start skips earlier keys with NOT IN.
		If (maxRows >= 0) Then

			' For example, maxRows 10 gives SELECT TOP 10 ordered by key. A maxRows of 0 gives TOP
			' 0, which returns no rows.
			If startRow = 0 Then
				scmdbuf = "SELECT " + _
                    "TOP " + maxRows.ToString() + " " + _
                    " [CompanyStatusID], [CompanyStatusDescription], [CompanyStatusActive] FROM [CompanyStatus] (NOLOCK) ORDER BY [CompanyStatusID]"

			Else
				' With startRow 20 and maxRows 10, the innermost query takes the first 20 keys.
				' The middle query takes the next 10 keys not among them, and the outer query
				' returns those rows in key order. Only integers are concatenated into the text.
				scmdbuf = "SELECT [CompanyStatusID], [CompanyStatusDescription], [CompanyStatusActive] FROM [CompanyStatus] (NOLOCK) WHERE [CompanyStatusID] IN ( SELECT TOP " + maxRows.ToString() + " [CompanyStatusID]  FROM [CompanyStatus] (NOLOCK) WHERE [CompanyStatusID] NOT IN ( SELECT TOP " + startRow.ToString() + " [CompanyStatusID]  FROM [CompanyStatus] (NOLOCK) ORDER BY [CompanyStatusID]) ORDER BY [CompanyStatusID]) ORDER BY [CompanyStatusID]"
			End If
		Else
			scmdbuf = "SELECT [CompanyStatusID], [CompanyStatusDescription], [CompanyStatusActive] FROM [CompanyStatus] (NOLOCK) ORDER BY [CompanyStatusID] "
		End If
		Me.cmCompanyStatusSelect4 = Me.connCompanyStatusSelect4.GetCommand(scmdbuf, false)
        Me.CompanyStatusSelect4 = Me.cmCompanyStatusSelect4.FetchData
		' Reset before the first record is examined, so RcdFound50 reflects only this scan.
		Me.RcdFound50 = 0
		Me.ScanLoadCompanystatus
	End Sub

    Private Sub ScanNextCompanystatus()
        ' Advances the reader and records whether it landed on a record. ScanLoadCompanystatus
        ' reads that flag.
        Me.cmCompanyStatusSelect4.HasMoreRows = Me.CompanyStatusSelect4.Read
        Me.RcdFound50 = 0
        Me.ScanLoadCompanystatus
    End Sub

    Private Sub ScanLoadCompanystatus()
        ' Copies the current record into rowCompanyStatus. That row must be a fresh one from
        ' CreateNewRowCompanystatus, or the previous record's row would be overwritten.
        Me.Gx_mode = System.Data.StatementType.Select
        If Me.cmCompanyStatusSelect4.HasMoreRows Then
            Me.RcdFound50 = 1
			Me.rowCompanyStatus("CompanyStatusID") = dsDefault.Db.GetInt32(Me.CompanyStatusSelect4, 0)
Me.rowCompanyStatus("CompanyStatusDescription") = dsDefault.Db.GetString(Me.CompanyStatusSelect4, 1)
Me.rowCompanyStatus("CompanyStatusActive") = dsDefault.Db.GetBoolean(Me.CompanyStatusSelect4, 2)
		End If
    End Sub

    Private Sub ScanEndCompanystatus()
        Me.CompanyStatusSelect4.Close
        Me.dsDefault.CloseConnection(Me.connCompanyStatusSelect4)

	End Sub

    Private Sub AfterConfirmCompanystatus()
        Me.OnCompanyStatusUpdating( _
            New CompanyStatusEventArgs( _
                rowCompanyStatus, Me.Gx_mode))
    End Sub

    Private Sub CreateNewRowCompanystatus()
        Me.rowCompanyStatus = CompanyStatusSet.CompanyStatus.NewCompanyStatusRow
	End Sub

    Private Sub LoadChildCompanystatus(ByVal startRow As Integer, ByVal maxRows As Integer)
		' The row must exist before the scan starts, because ScanStartCompanystatus already loads
		' the first record into it.
		Me.CreateNewRowCompanystatus
        Me.ScanStartCompanystatus(startRow, maxRows)
		Me.LoadDataCompanystatus(maxRows)
	End Sub

	Private Sub LoadDataCompanystatus(ByVal maxRows As Integer)

        ' BeginLoadData suspends notifications, index maintenance and constraints while rows are
        ' added. EndLoadData turns them back on.
        CompanyStatusSet.CompanyStatus.BeginLoadData

        Dim nLoadedRows As Integer = 0
        If Me.RcdFound50 <> 0 Then
			Me.ScanLoadCompanystatus
            ' Stops when the reader runs out or the loaded count reaches maxRows. A negative
            ' maxRows is never reached, so every row is loaded. The row created after the last
            ' advance is never added.
            While (Me.RcdFound50 <> 0) AndAlso maxRows <> nLoadedRows
				nLoadedRows += 1
                ' Adds the filled row. A new row is then created, so the next record does not
                ' overwrite this one.
                Me.LoadRowCompanystatus()
                Me.CreateNewRowCompanystatus
                Me.ScanNextCompanystatus()
            End While
        End If
		' Runs even when the first record was missing, closing the reader and releasing the
		' connection.
		Me.ScanEndCompanystatus
		
        CompanyStatusSet.CompanyStatus.EndLoadData
        
    End Sub

    Private Sub AddRowCompanystatus()

        ' Attaches the working row to the table. Until this call, a row from NewCompanyStatusRow
        ' is not part of the dataset.
        CompanyStatusSet.CompanyStatus.AddCompanyStatusRow(rowCompanyStatus)

    End Sub

    ''' <summary>
    ''' Raised after each INSERT, UPDATE or DELETE, with the row and the statement type.
    ''' </summary>
    Public Event CompanyStatusUpdated As CompanyStatusUpdateEventHandler
	
	
    Private Sub OnCompanyStatusUpdated(ByVal e As CompanyStatusEventArgs)
        RaiseEvent CompanyStatusUpdated(Me, e)
    End Sub
	
    ''' <summary>
    ''' Raised before each statement with the current Gx_mode. Handlers get the same row object the
    ''' statement reads its values from.
    ''' </summary>
    Public Event CompanyStatusUpdating As CompanyStatusUpdateEventHandler
	
	
    Private Sub OnCompanyStatusUpdating(ByVal e As CompanyStatusEventArgs)
        RaiseEvent CompanyStatusUpdating(Me, e)
    End Sub

    ''' <summary>
    ''' Releases allocated resources
    ''' </summary>
    Protected Sub Cleanup()
        ' Disposes the DataStore. Because of this, every operation must call InitializeMembers
        ' before using dsDefault again.
        dsDefault.Dispose
    End Sub

#Region "Attributes"

    Private dsDefault As DataStore

    Private resourceManager As System.Resources.ResourceManager

	''' <summary>
	''' Connection, command and reader used only by the record count query.
	''' </summary>
	Private connCompanyStatusSelect1 As ReadOnlyConnection
	Private cmCompanyStatusSelect1 As ReadOnlyCommand
	Private CompanyStatusSelect1 As IDataReader
	''' <summary>
	''' Read-write connection opened by Update. The concurrency check and all write statements run
	''' on it.
	''' </summary>
	Private connDefault As ReadWriteConnection
	''' <summary>
	''' Connection, command and reader kept open across the scan calls, from ScanStartCompanystatus
	''' until ScanEndCompanystatus closes them.
	''' </summary>
	Private connCompanyStatusSelect4 As ReadOnlyConnection
	Private cmCompanyStatusSelect4 As ReadOnlyCommand
	Private CompanyStatusSelect4 As IDataReader
	''' <summary>
	''' Statement type of the current operation. It is set from the row state, by scans and by
	''' Delete.
	''' </summary>
	Private Gx_mode As System.Data.StatementType
	Private sMode50 As System.Data.StatementType
	''' <summary>
	''' Column values captured by ReadRowCompanystatus. CheckOptimisticConcurrencyCompanystatus
	''' compares them with the record in the database.
	''' </summary>
	Private m__CompanyStatusDescriptionOriginal As Object
	Private m__CompanyStatusActiveOriginal As Object

#End Region

#Region "Initialization"

    Private Sub Initialize()
        resourceManager = Utils.ResourceManager.Instance
        RcdFound50 = 0
        _Gxremove = false
		' A new Object placeholder until ReadRowCompanystatus replaces it with the row's value.
		m__CompanyStatusDescriptionOriginal = New Object
		m__CompanyStatusActiveOriginal = New Object
        scmdbuf = ""
        ' Adopt the transaction
        If Transaction Is Nothing Then
            ' An explicitly set Transaction takes precedence. Only when none is set is the one
            ' stored in this named thread slot adopted, and an empty slot leaves the value
            ' Nothing.
            Transaction = System.Threading.Thread.GetData( _
                System.Threading.Thread.GetNamedDataSlot( _
                    "_Deklarit_Transaction"))
        End If
    End Sub

#End Region

#Region "Events"

    ''' <summary>
    ''' The CompanyStatusEventHandler delegate.
    ''' </summary>
    Public Delegate Sub CompanyStatusUpdateEventHandler(ByVal sender As Object, ByVal e As CompanyStatusEventArgs)

    ''' <summary>
    ''' CompanyStatusEventArgs, provides the statement type and the updated row, 
    ''' for the CompanyStatusUpdated / CompanyStatusUpdating events.
    ''' </summary>
    Public Class CompanyStatusEventArgs
        Inherits EventArgs

        Public _statementType As System.Data.StatementType

        Public _dataRow As CompanyStatusDataSet.CompanyStatusRow

        ''' <summary>
        ''' Stores the row object itself, not a copy, so Updating handlers can change the values
        ''' about to be written.
        ''' </summary>
        Public Sub New(ByVal row As CompanyStatusDataSet.CompanyStatusRow, ByVal statementType As System.Data.StatementType)
            _dataRow = row
            _statementType = statementType
        End Sub

        Public ReadOnly Property StatementType() As System.Data.StatementType
            Get
                Return _statementType
            End Get
        End Property

        ''' <summary>
        ''' Gets or sets the processed row
        ''' </summary>
        Public Property Row() As CompanyStatusDataSet.CompanyStatusRow
            Get
                Return _dataRow
            End Get
            Set(ByVal Value As CompanyStatusDataSet.CompanyStatusRow)
                ' Replacing the row here does not change what the adapter writes, because the
                ' adapter keeps using its own working row.
                _dataRow = Value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' The CompanyStatusNotFoundException is thrown when attempting to
    ''' fill a CompanyStatusDataSet with no matching data row.
    ''' </summary>
    <Serializable()> Public Class CompanyStatusNotFoundException
        Inherits DataNotFoundException

        Public Sub New()
        End Sub

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub

        Public Sub New(ByVal message As String, ByVal inner As Exception)
            MyBase.New(message, inner)
        End Sub

        ''' <summary>
        ''' Used when the exception is deserialized, for example when it crosses a remoting boundary
        ''' from this MarshalByRefObject.
        ''' </summary>
        Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub

    End Class

    ''' <summary>
    ''' The CompanyStatusDataLockedException is thrown when attempting to
    ''' perform a Update / Delete of a data row that is locked.
    ''' </summary>
    <Serializable()> Public Class CompanyStatusDataLockedException
        Inherits DataLockedException

        Public Sub New()
        End Sub

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub

        Public Sub New(ByVal message As String, ByVal inner As Exception)
            MyBase.New(message, inner)
        End Sub

        ''' <summary>
        ''' Same deserialization constructor as the other exceptions, passing the serialized state
        ''' to DataLockedException.
        ''' </summary>
        Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub

    End Class

    ''' <summary>
    ''' The CompanyStatusDataChangedException is thrown when attempting to
    ''' perform a Update / Delete of an already updated or deleted data row.
    ''' </summary>
    <Serializable()> Public Class CompanyStatusDataChangedException
        Inherits DataChangedException

        Public Sub New()
        End Sub

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub

        Public Sub New(ByVal message As String, ByVal inner As Exception)
            MyBase.New(message, inner)
        End Sub

        ''' <summary>
        ''' Same deserialization constructor as the other exceptions, passing the serialized state
        ''' to DataChangedException.
        ''' </summary>
        Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub
    End Class

#End Region

End Class

''' <summary>
''' What callers reach on CompanyStatusDataAdapter through this interface: IDataAdapter and the members
''' the adapter's Implements clauses name.
''' </summary>
Public Interface ICompanyStatusDataAdapter
  Inherits IDataAdapter
#Region "Interface Methods"
  Overloads Function Fill(ByVal dataSet As System.Data.DataSet) As Integer
  Overloads Function Update(ByVal dataSet As System.Data.DataSet) As Integer
#End Region
End Interface
