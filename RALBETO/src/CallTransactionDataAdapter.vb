Option Explicit On 
Option Strict On

Imports System
Imports System.ComponentModel

Imports System.Data
Imports System.Data.SqlClient
Imports System.Resources
Imports System.Globalization


Imports Deklarit.Utils
Imports Deklarit.Data.Helpers

Imports Deklarit.Data

''' <summary>
''' Loads rows of the CallTransaction table into a typed CallTransactionDataSet and writes the set's
''' changes back to SQL Server through the DeKlarit DataStore helpers. Every public entry point
''' first calls InitializeMembers, which resets the per-call state and opens a new DataStore; the
''' fill and update paths dispose that store through Cleanup in a Finally block. Reads go through a
''' scan pipeline: a Scan method builds and runs the query, ScanLoadCalltransaction copies the
''' reader's current record into rowCallTransaction, and LoadDataCalltransaction adds rows until the
''' page is full or the reader ends. Saves pass each changed row through ReadRowCalltransaction and
''' then the insert, update or delete routine, all inside one transaction. The fields
''' rowCallTransaction, Gx_mode, RcdFound13 and the m__...Original values are shared scratch state,
''' so one instance must not run two calls at the same time.
''' </summary>
Public Class CallTransactionDataAdapter
	Inherits System.MarshalByRefObject
	Implements IDataAdapter, ICallTransactionDataAdapter
	''' <summary>
	''' The typed set that fills write into and Update reads from; each public method replaces it
	''' with the caller's set.
	''' </summary>
	Public CallTransactionSet As CallTransactionDataSet
	''' <summary>
	''' Handed to GetReadWriteConnection by Update; when it is Nothing, Initialize takes whatever
	''' transaction is stored in the thread's "_Deklarit_Transaction" named data slot.
	''' </summary>
	Public daCurrentTransaction As IDbTransaction

	''' <summary>
	''' The row every private routine works on. Fill methods first use it, still unattached, to
	''' carry the filter value (ID, EmployeeID or CompanyContactID) into the query parameter, then
	''' as the buffer each fetched record is copied into before it is added to the table.
	''' </summary>
	Public rowCallTransaction As CallTransactionDataSet.CallTransactionRow
	''' <summary>
	''' Created by GetFillParameters; when present, the parameterless typed Fill loads only the call
	''' whose ID is the first parameter's Value.
	''' </summary>
	Public fillDataParameters() As SqlParameter

	Public Event CallTransactionUpdated As CallTransactionUpdateEventHandler

	Public Event CallTransactionUpdating As CallTransactionUpdateEventHandler

	''' <summary>
	''' 1 when the last read placed a record in rowCallTransaction, 0 otherwise;
	''' FillByCallTransactionID's result and the load loop both depend on it.
	''' </summary>
	Dim RcdFound13 As Short
	''' <summary>
	''' SQL text of the current scan, rebuilt by each Scan method from startRow and maxRows.
	''' </summary>
	Dim scmdbuf As String
	''' <summary>
	''' True while the row being saved is a deleted one; Update uses it to choose Delete over
	''' UpdateCalltransaction.
	''' </summary>
	Dim _Gxremove As Boolean
	''' <summary>
	''' Set when the stored row is missing or any of the first five compared columns differs from
	''' its captured value.
	''' </summary>
	Dim _Condition As Boolean

	Private dsDefault As DataStore

	Private resourceManager As System.Resources.ResourceManager
	''' <summary>
	''' Count queries use these; each count method opens the connection and closes reader and
	''' connection within the same call.
	''' </summary>
	Private connCallTransactionSelect1 As ReadOnlyConnection
	Private cmCallTransactionSelect1 As ReadOnlyCommand
	Private CallTransactionSelect1 As System.Data.IDataReader
	 
	Private connCallTransactionSelect2 As ReadOnlyConnection
	Private cmCallTransactionSelect2 As ReadOnlyCommand
	Private CallTransactionSelect2 As System.Data.IDataReader
	 
	''' <summary>
	''' Opened by Update for the whole save; the locking concurrency read and every insert, update
	''' and delete run on it, inside its transaction.
	''' </summary>
	Private connDefault As ReadWriteConnection
	 
	''' <summary>
	''' The scan connection, command and reader stay open from a Scan method through
	''' ScanNextCalltransaction until ScanEndCalltransaction closes them.
	''' </summary>
	Private connCallTransactionSelect5 As ReadOnlyConnection
	Private cmCallTransactionSelect5 As ReadOnlyCommand
	Private CallTransactionSelect5 As System.Data.IDataReader
	 
	
	''' <summary>
	''' Statement kind of the row being saved; CheckOptimisticConcurrencyCalltransaction reads
	''' nothing when it is Insert, and the Updating event reports it.
	''' </summary>
	Dim Gx_mode As StatementType
	Dim sMode13 As StatementType
	
	''' <summary>
	''' Column values the row had when it was loaded (current values for added rows), compared with
	''' the locked database row to detect changes made by others.
	''' </summary>
	Dim m__CallDateOriginal As Object
	Dim m__CallNoteOriginal As Object
	Dim m__CallOrderOriginal As Object
	Dim m__CallCompletedOriginal As Object
	Dim m__EmployeeIDOriginal As Object
	Dim m__CompanyContactIDOriginal As Object
	
	Public Sub New () 
		MyBase.New()

	End Sub 

	''' <summary>
	''' Runs at the start of every public method: a new empty set, reset scratch state, and a new
	''' DataStore on Configuration.ConnectionString that Cleanup later disposes.
	''' </summary>
	Private Sub InitializeMembers()
		Me.CallTransactionSet = New CallTransactionDataSet

			
		Initialize()
		dsDefault = New DataStore(new SqlServerHandler(), Configuration.ConnectionString)
	End Sub

	''' <summary>
	''' Update passes this to GetReadWriteConnection; Initialize only fills it from the thread slot
	''' while it is Nothing.
	''' </summary>
	Public Property Transaction () As IDbTransaction
		Get
			Return daCurrentTransaction
		End Get
		Set
			Me.daCurrentTransaction = value
		End Set
	End Property
	''' <summary>
	''' The setter discards the assigned value, so the adapter always reports Passthrough.
	''' </summary>
	Public  Property MissingMappingAction As MissingMappingAction Implements IDataAdapter.MissingMappingAction
		Get
			Return MissingMappingAction.Passthrough 
		End Get
		Set(ByVal Value As MissingMappingAction)

		End Set
	End Property

	''' <summary>
	''' The setter discards the assigned value, so the adapter always reports Ignore.
	''' </summary>
	Public  Property MissingSchemaAction As MissingSchemaAction Implements IDataAdapter.MissingSchemaAction
		Get
			Return MissingSchemaAction.Ignore
		End Get
		Set(ByVal Value As MissingSchemaAction)

		End Set
	End Property

	''' <summary>
	''' Returns a new empty collection on every read, so mappings added to it are not kept.
	''' </summary>
	Public  Readonly Property TableMappings As ITableMappingCollection Implements IDataAdapter.TableMappings
		Get
			TableMappings = New System.Data.Common.DataTableMappingCollection
		End Get
	End Property

	Public Overridable Function FillSchema (ByVal dataSet As DataSet, ByVal schemaType As SchemaType) As DataTable() Implements IDataAdapter.FillSchema
		Dim dataTables(dataSet.Tables.Count - 1) As DataTable

		dataSet.Tables.CopyTo (dataTables, 0)

		Return dataTables
	End Function

	''' <summary>
	''' Reads the key from the record's CallTransactionID column and loads that one call, throwing
	''' CallTransactionNotFoundException when it is missing, as the integer overload does.
	''' </summary>
	Public Overloads Overridable Function Fill (ByVal dataSet As CallTransactionDataSet, ByVal dataRecord As IDataRecord) As Integer
		Return Fill(dataSet, CType(dataRecord("CallTransactionID"), Integer))
	End Function

	Public Overloads Overridable Function Fill (ByVal dataSet As CallTransactionDataSet, ByVal dataRecord As DataRow) As Integer
		Return Fill(dataSet, CType(dataRecord("CallTransactionID"), Integer))
	End Function


	''' <summary>
	''' Loads a single call by key and returns False instead of throwing when none exists. The new
	''' row only carries the ID to GetByPrimaryKey; LoadTableCalltransaction adds it to the table
	''' only when RcdFound13 is 1, so a missing ID leaves the table unchanged.
	''' </summary>
	Public Overridable Function FillByCallTransactionID (ByVal dataSet As CallTransactionDataSet, ByVal callTransactionID As Integer) As Boolean
		Me.InitializeMembers 

		Me.CallTransactionSet = dataSet
		rowCallTransaction = CallTransactionSet.CallTransaction.NewCallTransactionRow

		rowCallTransaction.CallTransactionID = callTransactionID

		Try
			LoadTableCalltransaction() 
			' Marks the loaded row Unchanged so a later Update does not insert it again.
			If RcdFound13 = 1 Then
				rowCallTransaction.AcceptChanges
			End If
		Finally
			Cleanup ()
		End Try

		' Cleanup only disposes the store, so the flag set by GetByPrimaryKey is still valid here.
		If RcdFound13 = 0 Then
			return false
		End If 
 
		return true
	End Function

	''' <summary>
	''' Failure is signalled only by the exception; the return value is 1 whenever the call was
	''' found.
	''' </summary>
	Public Overloads Overridable Function Fill (ByVal dataSet As CallTransactionDataSet, ByVal callTransactionID As Integer) As Integer 

		If not FillByCallTransactionID (dataSet, callTransactionID)
			' The "inex" resource text is formatted with the table name.
			throw new CallTransactionNotFoundException(string.Format(CultureInfo.InvariantCulture, resourceManager.GetString("inex"), "CallTransaction"))
		End If 

		Return 1
	End Function

	Public Overloads Overridable Function Fill (ByVal dataSet As CallTransactionDataSet) As Integer 
		' With fill parameters set, the first one's Value is parsed as Int32 and only that call is
		' loaded; a Value that is not an integer makes this line throw.
		If Not fillDataParameters Is Nothing AndAlso Not fillDataParameters(0).Value Is Nothing Then
			Return Fill(dataSet, Int32.Parse(fillDataParameters(0).Value.ToString))
		Else
			Try
				InitializeMembers 

				Me.CallTransactionSet = dataSet
				Dim rowsBefore As Integer = dataSet.CallTransaction.Rows.Count

				' startRow 0 with maxRows -1 means no paging: the scan query has no TOP and the
				' load loop's count never reaches -1, so every row is read.
				LoadChildCalltransaction (0, -1)

				dataSet.AcceptChanges
				Return dataSet.CallTransaction.Rows.Count - rowsBefore
			Finally
				Cleanup ()
			End Try
		End If


		Return 0
	End Function

	''' <summary>
	''' Loads all calls of one employee ordered by CallTransactionID; the employee ID travels in the
	''' unattached rowCallTransaction, where ScanByEmployeeID reads it as the query parameter.
	''' </summary>
	Public Overridable Function FillByEmployeeID (ByVal dataSet As CallTransactionDataSet, ByVal employeeID As Integer) As Integer 
		Me.InitializeMembers 

		Me.CallTransactionSet = dataSet

		rowCallTransaction = CallTransactionSet.CallTransaction.NewCallTransactionRow

		rowCallTransaction.EmployeeID = employeeID
	
		Try
			LoadByEmployeeID (0, -1)

			dataSet.AcceptChanges
		Finally
			Cleanup ()
		End Try


		Return 0
	End Function

	''' <summary>
	''' Same as FillByEmployeeID but keeps at most maxRows rows after skipping the first startRow;
	''' for example startRow 20 and maxRows 10 gives that employee's 21st to 30th calls in ID order.
	''' </summary>
	Public Overridable Function FillPageByEmployeeID (ByVal dataSet As CallTransactionDataSet, ByVal employeeID As Integer,  ByVal startRow As Integer, ByVal maxRows As Integer) As Integer 
		Me.InitializeMembers 

		Me.CallTransactionSet = dataSet

		rowCallTransaction = CallTransactionSet.CallTransaction.NewCallTransactionRow

		rowCallTransaction.EmployeeID = employeeID
	
		Try
			LoadByEmployeeID (startRow, maxRows)

			dataSet.AcceptChanges
		Finally
			Cleanup ()
		End Try


		Return 0
	End Function

	''' <summary>
	''' Counts the employee's calls, for example to work out how many pages FillPageByEmployeeID can
	''' return.
	''' </summary>
	Public Overridable Function GetRecordCountByEmployeeID(ByVal employeeID As Integer) As Integer 
		Me.InitializeMembers 

		Try
			Return Me.GetInternalRecordCountByEmployeeID (employeeID)
		Finally
			Cleanup ()
		End Try
	End Function

	Private Function GetInternalRecordCountByEmployeeID(ByVal employeeID As Integer) As Integer
		connCallTransactionSelect1 = dsDefault.GetReadOnlyConnection
		' NOLOCK reads without shared locks, so the count can include rows of uncommitted
		' transactions.
		cmCallTransactionSelect1 = connCallTransactionSelect1.GetCommand ("SELECT COUNT(*) FROM [CallTransaction] (NOLOCK) WHERE [EmployeeID] = @EmployeeID ", false)

		' The parameter is added only when the command returned by GetCommand has none yet, so a
		' command that already carries it is not given a duplicate.
		If (cmCallTransactionSelect1.IDbCommand.Parameters.Count = 0) Then
			cmCallTransactionSelect1.IDbCommand.Parameters.Add (New SqlParameter ("@EmployeeID", SqlDbType.Int))
		End If
	
		cmCallTransactionSelect1.SetParameter (0, employeeID)

		CallTransactionSelect1 = cmCallTransactionSelect1.FetchData
	
		Dim nRecordCount As Integer
		' A NULL result is read as 0.
		If CallTransactionSelect1.IsDBNull(0) then
			nRecordCount = 0
		Else
			nRecordCount = CallTransactionSelect1.GetInt32 (0)
		End If

		CallTransactionSelect1.Close
		dsDefault.CloseConnection(connCallTransactionSelect1)

		Return nRecordCount
	End Function

	''' <summary>
	''' Loads all calls for one company contact ordered by CallTransactionID; the contact ID is
	''' carried in the unattached row to ScanByCompanyContactID.
	''' </summary>
	Public Overridable Function FillByCompanyContactID (ByVal dataSet As CallTransactionDataSet, ByVal companyContactID As Integer) As Integer 
		Me.InitializeMembers 

		Me.CallTransactionSet = dataSet

		rowCallTransaction = CallTransactionSet.CallTransaction.NewCallTransactionRow

		rowCallTransaction.CompanyContactID = companyContactID
	
		Try
			LoadByCompanyContactID (0, -1)

			dataSet.AcceptChanges
		Finally
			Cleanup ()
		End Try


		Return 0
	End Function

	''' <summary>
	''' Paged form of FillByCompanyContactID with the same startRow and maxRows rules as the
	''' employee paging.
	''' </summary>
	Public Overridable Function FillPageByCompanyContactID (ByVal dataSet As CallTransactionDataSet, ByVal companyContactID As Integer,  ByVal startRow As Integer, ByVal maxRows As Integer) As Integer 
		Me.InitializeMembers 

		Me.CallTransactionSet = dataSet

		rowCallTransaction = CallTransactionSet.CallTransaction.NewCallTransactionRow

		rowCallTransaction.CompanyContactID = companyContactID
	
		Try
			LoadByCompanyContactID (startRow, maxRows)

			dataSet.AcceptChanges
		Finally
			Cleanup ()
		End Try


		Return 0
	End Function

	''' <summary>
	''' Counts the contact's calls with the same NOLOCK read as the employee count.
	''' </summary>
	Public Overridable Function GetRecordCountByCompanyContactID(ByVal companyContactID As Integer) As Integer 
		Me.InitializeMembers 

		Try
			Return Me.GetInternalRecordCountByCompanyContactID (companyContactID)
		Finally
			Cleanup ()
		End Try
	End Function

	Private Function GetInternalRecordCountByCompanyContactID(ByVal companyContactID As Integer) As Integer
		connCallTransactionSelect1 = dsDefault.GetReadOnlyConnection
		cmCallTransactionSelect1 = connCallTransactionSelect1.GetCommand ("SELECT COUNT(*) FROM [CallTransaction] (NOLOCK) WHERE [CompanyContactID] = @CompanyContactID ", False)

		If (cmCallTransactionSelect1.IDbCommand.Parameters.Count = 0) Then
			cmCallTransactionSelect1.IDbCommand.Parameters.Add (New SqlParameter ("@CompanyContactID", SqlDbType.Int))
		End If
	
		cmCallTransactionSelect1.SetParameter (0, companyContactID)

		CallTransactionSelect1 = cmCallTransactionSelect1.FetchData
	
		Dim nRecordCount As Integer
		If CallTransactionSelect1.IsDBNull(0) then
			nRecordCount = 0
		Else
			nRecordCount = CallTransactionSelect1.GetInt32 (0)
		End If

		CallTransactionSelect1.Close
		dsDefault.CloseConnection(connCallTransactionSelect1)

		Return nRecordCount
	End Function

	''' <summary>
	''' IDataAdapter entry point: a typed CallTransactionDataSet is filled directly, while any other
	''' DataSet gets a new typed set that is filled and then merged into it, bringing the
	''' CallTransaction table and rows across.
	''' </summary>
	Public Overridable Overloads Function Fill (ByVal dataSet As DataSet) As Integer Implements IDataAdapter.Fill, ICallTransactionDataAdapter.Fill
		CallTransactionSet = TryCast (dataSet, CallTransactionDataSet)

		If Not CallTransactionSet Is Nothing Then
			Return Fill (CallTransactionSet)
		End If

		CallTransactionSet = New CallTransactionDataSet

		Dim rowsAdded As Integer = Fill (CallTransactionSet)

		dataSet.Merge (CallTransactionSet)

		Return rowsAdded
	End Function

	''' <summary>
	''' Reads one page of all calls ordered by CallTransactionID; maxRows -1 reads to the end and
	''' maxRows 0 reads nothing.
	''' </summary>
	Public Overridable Function FillPage (ByVal dataSet As CallTransactionDataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer Implements ICallTransactionDataAdapter.FillPage 
		Me.InitializeMembers 

		Me.CallTransactionSet = dataSet
		
		Try
			LoadChildCalltransaction (startRow, maxRows) 

			dataSet.AcceptChanges
		Finally
			Cleanup ()
		End Try


		Return 0
	End Function

	''' <summary>
	''' Counts every call, again with NOLOCK.
	''' </summary>
	Public Overridable Function GetRecordCount() As Integer
		Me.InitializeMembers

		Try
			Return Me.GetInternalRecordCount()
		Finally
			Cleanup ()
		End Try
	End Function

	Private Function GetInternalRecordCount() As Integer
		connCallTransactionSelect2 = dsDefault.GetReadOnlyConnection
		cmCallTransactionSelect2 = connCallTransactionSelect2.GetCommand ("SELECT COUNT(*) FROM [CallTransaction] (NOLOCK) ", False)

		CallTransactionSelect2 = cmCallTransactionSelect2.FetchData

		Dim nRecordCount As Integer
		If CallTransactionSelect2.IsDBNull(0) then
			nRecordCount = 0
		Else
			nRecordCount = CallTransactionSelect2.GetInt32 (0)
		End If

		CallTransactionSelect2.Close
		dsDefault.CloseConnection(connCallTransactionSelect2)

		Return nRecordCount
	End Function

	''' <summary>
	''' Creates the single CallTransactionID parameter on the first call and returns the same array
	''' afterwards; setting its Value makes the parameterless typed Fill load just that call.
	''' </summary>
	public overridable Function GetFillParameters() As IDataParameter() Implements IDataAdapter.GetFillParameters
		If fillDataParameters Is Nothing Then
			Dim paramCallTransactionID As New SqlParameter ("CallTransactionID", SqlDbType.Int)
			fillDataParameters = New SqlParameter() {paramCallTransactionID}
		End If

		return fillDataParameters
	End Function

	''' <summary>
	''' Saves every changed row of the set in one database transaction. Any exception from a row, an
	''' integrity check or an event handler rolls back everything written so far and is rethrown;
	''' AcceptChanges runs only after all rows succeed, just after Commit.
	''' </summary>
	Public Overridable Overloads Function Update(ByVal dataSet As DataSet) As Integer Implements IDataAdapter.Update, ICallTransactionDataAdapter.Update
		Dim typedSet As CallTransactionDataSet = CType(dataSet, CallTransactionDataSet)
		Me.InitializeMembers
		connDefault = dsDefault.GetReadWriteConnection(daCurrentTransaction)

		' CType throws for a DataSet of another type, so the Nothing check below is reached as
		' false only when Nothing was passed.
		Me.CallTransactionSet = typedSet

		If Not CallTransactionSet Is Nothing Then
			Try 
				connDefault.BeginTransaction

				' The loop variable is the shared field, so each row in turn becomes the current
				' row the private routines use; ReadRowCalltransaction may swap it for a copy.
				For Each rowCallTransaction In CallTransactionSet.CallTransaction
					
					If Helpers.IsRowChanged (rowCallTransaction) Then
						ReadRowCalltransaction
						' Rows are routed as: Added to insert, deleted (_Gxremove) to delete,
						' every other changed row to update.
						If rowCallTransaction.RowState = DataRowState.Added  Then
							InsertCalltransaction
						Else 
							If _Gxremove Then
								Delete
							Else
								UpdateCalltransaction
							End If 
						End If
					End If 
				Next

				connDefault.Commit
				dataSet.AcceptChanges
				
			Catch e As Exception 
				connDefault.Rollback
				throw e
			Finally
				Cleanup ()
			End Try 
		Else
			' Reached when Nothing is passed.
			Cleanup ()
			throw New ArgumentException(resourceManager.GetString("nulldset"))
		End If

		Return 0
	End Function

	''' <summary>
	''' Fetches by primary key into rowCallTransaction and adds it to the table only when a record
	''' was found.
	''' </summary>
	Private Sub LoadTableCalltransaction()
		GetByPrimaryKey

		If RcdFound13 = 1 then
			AddRowCalltransaction
		End If 

	End Sub

	Private Sub LoadRowCalltransaction()
		AddRowCalltransaction
	End Sub


	''' <summary>
	''' Prepares the current row for saving: sets Gx_mode from the row state, trims milliseconds
	''' from CallDate, captures the values the concurrency check compares against, and flags
	''' deletion.
	''' </summary>
	Private Sub ReadRowCalltransaction()
		Gx_mode = Deklarit.Utils.Mode.FromRowState(rowCallTransaction.RowState)

		If rowCallTransaction.RowState <> DataRowState.Deleted Then 
	
			' Fields of a deleted row cannot be written, so only live rows are trimmed; trimming
			' before the write means the stored value and the value kept after AcceptChanges agree
			' exactly, so the next concurrency compare matches.
			rowCallTransaction("CallDate") = DateTimeUtil.ResetMillisecondsObject(rowCallTransaction("CallDate"))
		
		End If 

		' Added rows have no Original version and reading one would throw, so their current values
		' are captured instead.
		If (rowCallTransaction.RowState <> DataRowState.Added) Then

			m__CallDateOriginal = rowCallTransaction("CallDate", DataRowVersion.Original)
			m__CallNoteOriginal = rowCallTransaction("CallNote", DataRowVersion.Original)
			m__CallOrderOriginal = rowCallTransaction("CallOrder", DataRowVersion.Original)
			m__CallCompletedOriginal = rowCallTransaction("CallCompleted", DataRowVersion.Original)
			m__EmployeeIDOriginal = rowCallTransaction("EmployeeID", DataRowVersion.Original)
			m__CompanyContactIDOriginal = rowCallTransaction("CompanyContactID", DataRowVersion.Original)
		
		Else 

			m__CallDateOriginal = rowCallTransaction("CallDate")
			m__CallNoteOriginal = rowCallTransaction("CallNote")
			m__CallOrderOriginal = rowCallTransaction("CallOrder")
			m__CallCompletedOriginal = rowCallTransaction("CallCompleted")
			m__EmployeeIDOriginal = rowCallTransaction("EmployeeID")
			m__CompanyContactIDOriginal = rowCallTransaction("CompanyContactID")
		
		End If

		_Gxremove = (rowCallTransaction.RowState = DataRowState.Deleted)
		
		If _Gxremove then
			' A deleted row's values are readable only through its Original version, so a copy
			' built from that version becomes the current row for the rest of the delete.
			rowCallTransaction  = CType(DataSetUtil.CloneOriginalDataRow(rowCallTransaction), CallTransactionDataSet.CallTransactionRow)
		End If 

	End Sub

	''' <summary>
	''' Called only after a write reports a foreign-key error, to name the missing parent. It looks
	''' up the Employee first, then the CompanyContact, throwing the matching typed exception for
	''' the first absent one; when both exist it throws the nested ForeignKeyNotFoundException with
	''' the "refinterror" text, so every path ends in an exception.
	''' </summary>
	Private Sub CheckIntegrityErrorsCalltransaction()
		Dim connCallTransactionCheck0 As ReadOnlyConnection
		Dim cmCallTransactionCheck0 As ReadOnlyCommand
		Dim rdCallTransactionCheck0 As System.Data.IDataReader

		connCallTransactionCheck0 = dsDefault.GetReadOnlyConnection
		cmCallTransactionCheck0 = connCallTransactionCheck0.GetCommand ("SELECT [EmployeeID] FROM [Employee] (NOLOCK) WHERE [EmployeeID] = @EmployeeID ", false)
		If (cmCallTransactionCheck0.IDbCommand.Parameters.Count = 0) Then
			cmCallTransactionCheck0.IDbCommand.Parameters.Add (New SqlParameter ("@EmployeeID", SqlDbType.Int))
		End If

		cmCallTransactionCheck0.SetParameter (0, rowCallTransaction("EmployeeID"))

		rdCallTransactionCheck0 = cmCallTransactionCheck0.FetchData

		' No row from the lookup means the call's EmployeeID has no Employee record; reader and
		' connection are closed before throwing.
		If Not cmCallTransactionCheck0.HasMoreRows Then
			rdCallTransactionCheck0.Close
			dsDefault.CloseConnection(connCallTransactionCheck0)

			throw new EmployeeForeignKeyNotFoundException(string.Format(CultureInfo.InvariantCulture, resourceManager.GetString("inex"), "Employee"))
		End If

		rdCallTransactionCheck0.Close
		dsDefault.CloseConnection(connCallTransactionCheck0)

		Dim connCallTransactionCheck1 As ReadOnlyConnection
		Dim cmCallTransactionCheck1 As ReadOnlyCommand
		Dim rdCallTransactionCheck1 As System.Data.IDataReader

		connCallTransactionCheck1 = dsDefault.GetReadOnlyConnection
		cmCallTransactionCheck1 = connCallTransactionCheck1.GetCommand ("SELECT [CompanyContactID] FROM [CompanyContact] (NOLOCK) WHERE [CompanyContactID] = @CompanyContactID ", false)
		If (cmCallTransactionCheck1.IDbCommand.Parameters.Count = 0) Then
			cmCallTransactionCheck1.IDbCommand.Parameters.Add (New SqlParameter ("@CompanyContactID", SqlDbType.Int))
		End If

		cmCallTransactionCheck1.SetParameter (0, rowCallTransaction("CompanyContactID"))

		rdCallTransactionCheck1 = cmCallTransactionCheck1.FetchData

		' Same test for CompanyContactID, reached only when the Employee exists.
		If Not cmCallTransactionCheck1.HasMoreRows Then
			rdCallTransactionCheck1.Close
			dsDefault.CloseConnection(connCallTransactionCheck1)

			throw new CompanyContactForeignKeyNotFoundException(string.Format(CultureInfo.InvariantCulture, resourceManager.GetString("inex"), "CompanyContact"))
		End If

		rdCallTransactionCheck1.Close
		dsDefault.CloseConnection(connCallTransactionCheck1)

		throw new ForeignKeyNotFoundException (resourceManager.GetString("refinterror"))
	End Sub 

	''' <summary>
	''' Runs the key lookup on its own read-only connection with NOLOCK and copies all seven columns
	''' into rowCallTransaction, setting RcdFound13 to 1; with no match RcdFound13 becomes 0 and the
	''' row keeps only its ID.
	''' </summary>
	Private Sub GetByPrimaryKey()
		Dim connCallTransactionSelect3 As ReadOnlyConnection
		Dim cmDefault As ReadOnlyCommand
		Dim rdDefault As System.Data.IDataReader

		connCallTransactionSelect3 = dsDefault.GetReadOnlyConnection
		cmDefault = connCallTransactionSelect3.GetCommand ("SELECT [CallTransactionID], [CallDate], [CallNote], [CallOrder], [CallCompleted], [EmployeeID], [CompanyContactID] FROM [CallTransaction] (NOLOCK) WHERE [CallTransactionID] = @CallTransactionID ", false)

		If cmDefault.IDbCommand.Parameters.Count = 0 Then
			cmDefault.IDbCommand.Parameters.Add (New SqlParameter ("@CallTransactionID", SqlDbType.Int))
		End If

		cmDefault.SetParameter (0, rowCallTransaction("CallTransactionID"))

		rdDefault = cmDefault.FetchData

		If cmDefault.HasMoreRows = True 
			RcdFound13 = 1

			rowCallTransaction("CallTransactionID") = dsDefault.Db.GetInt32 (rdDefault, 0)
			rowCallTransaction("CallDate") = dsDefault.Db.GetDateTime (rdDefault, 1)
			rowCallTransaction("CallNote") = dsDefault.Db.GetString (rdDefault, 2)
			rowCallTransaction("CallOrder") = dsDefault.Db.GetBoolean (rdDefault, 3)
			rowCallTransaction("CallCompleted") = dsDefault.Db.GetBoolean (rdDefault, 4)
			rowCallTransaction("EmployeeID") = dsDefault.Db.GetInt32 (rdDefault, 5)
			rowCallTransaction("CompanyContactID") = dsDefault.Db.GetInt32 (rdDefault, 6)

			sMode13 = Gx_mode
			Gx_mode = StatementType.Select
			Gx_mode = sMode13
		Else 
			RcdFound13 = 0
		End If

		rdDefault.Close
		dsDefault.CloseConnection(connCallTransactionSelect3)
	End Sub 

	''' <summary>
	''' Guards updates and deletes: rereads the stored row on the write connection with UPDLOCK,
	''' which holds an update lock until the transaction ends, then compares each column with the
	''' values captured by ReadRowCalltransaction. Example: a call loaded with CallCompleted False
	''' and set True by another user before this save fails that comparison, raises
	''' CallTransactionDataChangedException, and nothing is written.
	''' </summary>
	Private Sub CheckOptimisticConcurrencyCalltransaction()
		Dim cmDefault As ReadWriteCommand
		Dim rdDefault As System.Data.IDataReader
		If Gx_mode <> StatementType.Insert Then
			cmDefault = connDefault.GetCommand ("SELECT [CallTransactionID], [CallDate], [CallNote], [CallOrder], [CallCompleted], [EmployeeID], [CompanyContactID] FROM [CallTransaction] (UPDLOCK) WHERE [CallTransactionID] = @CallTransactionID ", False)
			If cmDefault.IDbCommand.Parameters.Count = 0 Then
				cmDefault.IDbCommand.Parameters.Add (New SqlParameter ("@CallTransactionID", SqlDbType.Int))
			End If

			cmDefault.SetParameter (0, rowCallTransaction("CallTransactionID"))

			rdDefault = cmDefault.FetchData

			' A Locked command becomes CallTransactionDataLockedException, after closing the
			' reader.
			If cmDefault.Locked then
				rdDefault.Close
				throw new CallTransactionDataLockedException(string.Format(CultureInfo.InvariantCulture, resourceManager.GetString("lock"), "CallTransaction"))
			End If

			_Condition = False

			' A missing row counts as changed; OrElse stops at the first difference, so the column
			' reads after it never run on an empty reader.
			If Not cmDefault.HasMoreRows OrElse
					Not DateTimeUtil.ObjectDateTimeEquals (m__CallDateOriginal, dsDefault.Db.GetDateTime (rdDefault, 1)) OrElse
					Not StringUtil.ObjectStringEquals (m__CallNoteOriginal, dsDefault.Db.GetString (rdDefault, 2)) OrElse
					Not m__CallOrderOriginal.Equals (dsDefault.Db.GetBoolean (rdDefault, 3)) OrElse
					Not m__CallCompletedOriginal.Equals (dsDefault.Db.GetBoolean (rdDefault, 4)) OrElse
					Not m__EmployeeIDOriginal.Equals (dsDefault.Db.GetInt32 (rdDefault, 5)) Then
				_Condition = True
			End If

			' _Condition is tested first with OrElse, so a missing row never reaches this GetInt32
			' on CompanyContactID.
			If _Condition OrElse Not m__CompanyContactIDOriginal.Equals (dsDefault.Db.GetInt32 (rdDefault, 6)) Then
				rdDefault.Close
				throw new CallTransactionDataChangedException (string.Format(CultureInfo.InvariantCulture, resourceManager.GetString("waschg"), "CallTransaction"))
			End If

			rdDefault.Close
		End If
	End Sub

	''' <summary>
	''' Inserts the row, raising CallTransactionUpdating before the SQL and CallTransactionUpdated
	''' after it; the concurrency check reads nothing when Gx_mode is Insert.
	''' </summary>
	Private Sub InsertCalltransaction()
		Dim cmDefault As ReadWriteCommand
		Dim rdDefault As System.Data.IDataReader

		CheckOptimisticConcurrencyCalltransaction 
		AfterConfirmCalltransaction

		' CallTransactionID is left out of the column list; the batch returns SCOPE_IDENTITY(),
		' the identity value generated by this insert in this scope, which becomes the new key.
		cmDefault = connDefault.GetCommand ("INSERT INTO [CallTransaction] ([CallDate], [CallNote], [CallOrder], [CallCompleted], [EmployeeID], [CompanyContactID]) VALUES (@CallDate, @CallNote, @CallOrder, @CallCompleted, @EmployeeID, @CompanyContactID); SELECT SCOPE_IDENTITY()", false)

		If cmDefault.IDbCommand.Parameters.Count = 0 Then 
			cmDefault.IDbCommand.Parameters.Add (New SqlParameter ("@CallDate", SqlDbType.DateTime))
	
			cmDefault.IDbCommand.Parameters.Add (New SqlParameter ("@CallNote", SqlDbType.VarChar, 500))
	
			cmDefault.IDbCommand.Parameters.Add (New SqlParameter ("@CallOrder", SqlDbType.Bit))
	
			cmDefault.IDbCommand.Parameters.Add (New SqlParameter ("@CallCompleted", SqlDbType.Bit))
	
			cmDefault.IDbCommand.Parameters.Add (New SqlParameter ("@EmployeeID", SqlDbType.Int))
	
			cmDefault.IDbCommand.Parameters.Add (New SqlParameter ("@CompanyContactID", SqlDbType.Int))
	
		End If
		' ErrorMask lists the error kinds that the DupKey and ForeignKeyError checks below deal
		' with.
		cmDefault.ErrorMask = ErrorMask.DUP Or ErrorMask.FK

		' Parameters are set by position, so this order must follow the Parameters.Add calls
		' above.
		cmDefault.SetParameterDateTimeObject (0, rowCallTransaction("CallDate"))
	 
		cmDefault.SetParameter (1, rowCallTransaction("CallNote"))
	 
		cmDefault.SetParameter (2, rowCallTransaction("CallOrder"))
	 
		cmDefault.SetParameter (3, rowCallTransaction("CallCompleted"))
	 
		cmDefault.SetParameter (4, rowCallTransaction("EmployeeID"))
	 
		cmDefault.SetParameter (5, rowCallTransaction("CompanyContactID"))
	 
		rdDefault = cmDefault.FetchData 

		If Not cmDefault.ForeignKeyError AndAlso Not cmDefault.DupKey Then
			' SCOPE_IDENTITY() yields a numeric value that the reader returns as Decimal, hence
			' GetDecimal then CInt; writing it back lets Updated handlers and the caller see the
			' new key.
			rowCallTransaction.CallTransactionID = CInt(rdDefault.GetDecimal (0))
			rdDefault.Close
		End If

		If cmDefault.DupKey then

		End If
		' A foreign-key failure ends in one of the exceptions thrown by
		' CheckIntegrityErrorsCalltransaction, which rolls back the whole Update.
		If cmDefault.ForeignKeyError then 
			CheckIntegrityErrorsCalltransaction
		End If

		OnCallTransactionUpdated (new CallTransactionEventArgs (rowCallTransaction, StatementType.Insert))

		EndLevelCalltransaction

	End Sub

	''' <summary>
	''' Writes every column by key after the concurrency check; the update lock taken there keeps
	''' the row from changing between the check and this statement.
	''' </summary>
	Private Sub UpdateCalltransaction()
		Dim cmDefault As ReadWriteCommand

		CheckOptimisticConcurrencyCalltransaction 
		AfterConfirmCalltransaction

		cmDefault = connDefault.GetCommand ("UPDATE [CallTransaction] SET [CallDate]=@CallDate, [CallNote]=@CallNote, [CallOrder]=@CallOrder, [CallCompleted]=@CallCompleted, [EmployeeID]=@EmployeeID, [CompanyContactID]=@CompanyContactID  WHERE [CallTransactionID] = @CallTransactionID", False)

		If cmDefault.IDbCommand.Parameters.Count = 0 Then 
			cmDefault.IDbCommand.Parameters.Add (New SqlParameter ("@CallDate", SqlDbType.DateTime))
	
			cmDefault.IDbCommand.Parameters.Add (New SqlParameter ("@CallNote", SqlDbType.VarChar, 500))
	
			cmDefault.IDbCommand.Parameters.Add (New SqlParameter ("@CallOrder", SqlDbType.Bit))
	
			cmDefault.IDbCommand.Parameters.Add (New SqlParameter ("@CallCompleted", SqlDbType.Bit))
	
			cmDefault.IDbCommand.Parameters.Add (New SqlParameter ("@EmployeeID", SqlDbType.Int))
	
			cmDefault.IDbCommand.Parameters.Add (New SqlParameter ("@CompanyContactID", SqlDbType.Int))
	
			cmDefault.IDbCommand.Parameters.Add (New SqlParameter ("@CallTransactionID", SqlDbType.Int))
	
		End If
		cmDefault.ErrorMask = ErrorMask.DUP Or ErrorMask.FK

		cmDefault.SetParameterDateTimeObject (0, rowCallTransaction("CallDate"))
	 
		cmDefault.SetParameter (1, rowCallTransaction("CallNote"))
	 
		cmDefault.SetParameter (2, rowCallTransaction("CallOrder"))
	 
		cmDefault.SetParameter (3, rowCallTransaction("CallCompleted"))
	 
		cmDefault.SetParameter (4, rowCallTransaction("EmployeeID"))
	 
		cmDefault.SetParameter (5, rowCallTransaction("CompanyContactID"))
	 
		' CallTransactionID is the seventh parameter and appears only in the WHERE clause.
		cmDefault.SetParameter (6, rowCallTransaction("CallTransactionID"))
	 
		cmDefault.ExecuteStmt()

		If cmDefault.ForeignKeyError then 
			CheckIntegrityErrorsCalltransaction
		End If

		OnCallTransactionUpdated (new CallTransactionEventArgs (rowCallTransaction, StatementType.Update))

		EndLevelCalltransaction
	End Sub

	''' <summary>
	''' Deletes by key after the concurrency check; Gx_mode is forced to Delete first so the check
	''' runs and the Updating event reports a delete.
	''' </summary>
	Private Sub Delete()
		Dim cmDefault As ReadWriteCommand

		Gx_mode = StatementType.Delete

		CheckOptimisticConcurrencyCalltransaction 
		AfterConfirmCalltransaction

		cmDefault = connDefault.GetCommand ("DELETE FROM [CallTransaction]  WHERE [CallTransactionID] = @CallTransactionID", false)

		If cmDefault.IDbCommand.Parameters.Count = 0 Then
			cmDefault.IDbCommand.Parameters.Add (New SqlParameter ("@CallTransactionID", SqlDbType.Int))
		End If
		cmDefault.ErrorMask = ErrorMask.DUP Or ErrorMask.FK

		cmDefault.SetParameter (0, rowCallTransaction("CallTransactionID"))

		cmDefault.ExecuteStmt()

		' Handlers receive the copy built from the original values, as the set's own deleted row
		' has no readable current values.
		OnCallTransactionUpdated (new CallTransactionEventArgs (rowCallTransaction, StatementType.Delete))
		rowCallTransaction.Delete()

		sMode13 = Gx_mode
		Gx_mode = StatementType.Delete
		EndLevelCalltransaction
		Gx_mode = sMode13
	End Sub

	Private Sub EndLevelCalltransaction()

		If Gx_mode <> StatementType.Insert Then

		End If

	End Sub

	''' <summary>
	''' Builds the employee scan. maxRows -1 returns all rows; startRow 0 uses TOP maxRows;
	''' otherwise nested TOP queries skip the first startRow IDs: startRow 20, maxRows 10 takes the
	''' first 10 IDs not among the employee's first 20, rows 21 to 30 in ID order. The two numbers
	''' are put into the text, and only the employee ID is a parameter.
	''' </summary>
	Private Sub ScanByEmployeeID (ByVal startRow As Integer, ByVal maxRows As Integer)

		connCallTransactionSelect5 = dsDefault.GetReadOnlyConnection
		If maxRows >= 0 Then
			If startRow = 0 Then
				scmdbuf = "SELECT TOP " & maxRows.ToString  & "  [CallTransactionID], [CallDate], [CallNote], [CallOrder], [CallCompleted], [EmployeeID], [CompanyContactID] FROM [CallTransaction] (NOLOCK) WHERE [EmployeeID] = @EmployeeID ORDER BY [CallTransactionID]"
			Else 
				scmdbuf = "SELECT [CallTransactionID], [CallDate], [CallNote], [CallOrder], [CallCompleted], [EmployeeID], [CompanyContactID] FROM [CallTransaction] (NOLOCK) WHERE [CallTransactionID] IN ( SELECT TOP " & maxRows.ToString & " [CallTransactionID]  FROM [CallTransaction] (NOLOCK) WHERE [EmployeeID] = @EmployeeID AND [CallTransactionID] NOT IN ( SELECT TOP " & startRow.ToString & " [CallTransactionID]  FROM [CallTransaction] (NOLOCK) WHERE [EmployeeID] = @EmployeeID ORDER BY [CallTransactionID]) ORDER BY [CallTransactionID]) ORDER BY [CallTransactionID]"
			End If		
		Else
			scmdbuf = "SELECT [CallTransactionID], [CallDate], [CallNote], [CallOrder], [CallCompleted], [EmployeeID], [CompanyContactID] FROM [CallTransaction] (NOLOCK) WHERE [EmployeeID] = @EmployeeID ORDER BY [CallTransactionID] "
		End If

		cmCallTransactionSelect5 = connCallTransactionSelect5.GetCommand (scmdbuf, false)
		If (cmCallTransactionSelect5.IDbCommand.Parameters.Count = 0) Then
			cmCallTransactionSelect5.IDbCommand.Parameters.Add (New SqlParameter ("@EmployeeID", SqlDbType.Int))
		End If

		cmCallTransactionSelect5.SetParameter (0, rowCallTransaction("EmployeeID"))

		CallTransactionSelect5 = cmCallTransactionSelect5.FetchData

		' Reset here so ScanLoadCalltransaction sets it to 1 only when the first record exists.
		RcdFound13 = 0
		ScanLoadCalltransaction
	End Sub

	''' <summary>
	''' Same paging rules as ScanByEmployeeID, filtered on the contact ID carried in
	''' rowCallTransaction.
	''' </summary>
	Private Sub ScanByCompanyContactID (ByVal startRow As Integer, ByVal maxRows As Integer)

		connCallTransactionSelect5 = dsDefault.GetReadOnlyConnection
		If maxRows >= 0 Then
			If startRow = 0 Then
				scmdbuf = "SELECT TOP " & maxRows.ToString  & "  [CallTransactionID], [CallDate], [CallNote], [CallOrder], [CallCompleted], [EmployeeID], [CompanyContactID] FROM [CallTransaction] (NOLOCK) WHERE [CompanyContactID] = @CompanyContactID ORDER BY [CallTransactionID]"
			Else 
				scmdbuf = "SELECT [CallTransactionID], [CallDate], [CallNote], [CallOrder], [CallCompleted], [EmployeeID], [CompanyContactID] FROM [CallTransaction] (NOLOCK) WHERE [CallTransactionID] IN ( SELECT TOP " & maxRows.ToString & " [CallTransactionID]  FROM [CallTransaction] (NOLOCK) WHERE [CompanyContactID] = @CompanyContactID AND [CallTransactionID] NOT IN ( SELECT TOP " & startRow.ToString & " [CallTransactionID]  FROM [CallTransaction] (NOLOCK) WHERE [CompanyContactID] = @CompanyContactID ORDER BY [CallTransactionID]) ORDER BY [CallTransactionID]) ORDER BY [CallTransactionID]"
			End If		
		Else
			scmdbuf = "SELECT [CallTransactionID], [CallDate], [CallNote], [CallOrder], [CallCompleted], [EmployeeID], [CompanyContactID] FROM [CallTransaction] (NOLOCK) WHERE [CompanyContactID] = @CompanyContactID ORDER BY [CallTransactionID] "
		End If

		cmCallTransactionSelect5 = connCallTransactionSelect5.GetCommand (scmdbuf, false)
		If (cmCallTransactionSelect5.IDbCommand.Parameters.Count = 0) Then
			cmCallTransactionSelect5.IDbCommand.Parameters.Add (New SqlParameter ("@CompanyContactID", SqlDbType.Int))
		End If

		cmCallTransactionSelect5.SetParameter (0, rowCallTransaction("CompanyContactID"))

		CallTransactionSelect5 = cmCallTransactionSelect5.FetchData

		RcdFound13 = 0
		ScanLoadCalltransaction
	End Sub

	''' <summary>
	''' Unfiltered scan with the same paging rules and no parameter; its connection stays open for
	''' LoadDataCalltransaction.
	''' </summary>
	Private Sub ScanStartCalltransaction(ByVal startRow As Integer, ByVal maxRows As Integer)

		connCallTransactionSelect5 = dsDefault.GetReadOnlyConnection
		If maxRows >= 0 Then
			If startRow = 0 Then
				scmdbuf = "SELECT TOP " & maxRows.ToString  & "  [CallTransactionID], [CallDate], [CallNote], [CallOrder], [CallCompleted], [EmployeeID], [CompanyContactID] FROM [CallTransaction] (NOLOCK) ORDER BY [CallTransactionID]"
			Else 
				scmdbuf = "SELECT [CallTransactionID], [CallDate], [CallNote], [CallOrder], [CallCompleted], [EmployeeID], [CompanyContactID] FROM [CallTransaction] (NOLOCK) WHERE [CallTransactionID] IN ( SELECT TOP " & maxRows.ToString & " [CallTransactionID]  FROM [CallTransaction] (NOLOCK) WHERE [CallTransactionID] NOT IN ( SELECT TOP " & startRow.ToString & " [CallTransactionID]  FROM [CallTransaction] (NOLOCK) ORDER BY [CallTransactionID]) ORDER BY [CallTransactionID]) ORDER BY [CallTransactionID]"
			End If		
		Else
			scmdbuf = "SELECT [CallTransactionID], [CallDate], [CallNote], [CallOrder], [CallCompleted], [EmployeeID], [CompanyContactID] FROM [CallTransaction] (NOLOCK) ORDER BY [CallTransactionID] "
		End If

		cmCallTransactionSelect5 = connCallTransactionSelect5.GetCommand (scmdbuf, false)
		CallTransactionSelect5 = cmCallTransactionSelect5.FetchData

		RcdFound13 = 0
		ScanLoadCalltransaction
	End Sub

	Private Sub ScanNextCalltransaction

		' Stores the result of Read in HasMoreRows so ScanLoadCalltransaction sees when the reader
		' is exhausted.
		cmCallTransactionSelect5.HasMoreRows = CallTransactionSelect5.Read 

		RcdFound13 = 0
		ScanLoadCalltransaction

	End Sub

	''' <summary>
	''' Copies the reader's current record into rowCallTransaction and sets RcdFound13 to 1; at the
	''' end of the reader the row is left untouched and RcdFound13 keeps the 0 its caller set.
	''' </summary>
	Private Sub ScanLoadCalltransaction

		Gx_mode = StatementType.Select

		If (cmCallTransactionSelect5.HasMoreRows) Then
			RcdFound13 = 1
			rowCallTransaction("CallTransactionID") = dsDefault.Db.GetInt32 (CallTransactionSelect5, 0)
			rowCallTransaction("CallDate") = dsDefault.Db.GetDateTime (CallTransactionSelect5, 1)
			rowCallTransaction("CallNote") = dsDefault.Db.GetString (CallTransactionSelect5, 2)
			rowCallTransaction("CallOrder") = dsDefault.Db.GetBoolean (CallTransactionSelect5, 3)
			rowCallTransaction("CallCompleted") = dsDefault.Db.GetBoolean (CallTransactionSelect5, 4)
			rowCallTransaction("EmployeeID") = dsDefault.Db.GetInt32 (CallTransactionSelect5, 5)
			rowCallTransaction("CompanyContactID") = dsDefault.Db.GetInt32 (CallTransactionSelect5, 6)
		End If
	End Sub

	''' <summary>
	''' Must follow every scan to close the reader and its connection; LoadDataCalltransaction calls
	''' it even when no record was found.
	''' </summary>
	Private Sub ScanEndCalltransaction()

		CallTransactionSelect5.Close
		dsDefault.CloseConnection(connCallTransactionSelect5)

	End Sub

	''' <summary>
	''' Runs before the parameters are read from the row, so Updating handlers may still change its
	''' values, and a handler that throws stops the save and Update rolls back.
	''' </summary>
	Private Sub AfterConfirmCalltransaction()

		OnCallTransactionUpdating (new CallTransactionEventArgs (rowCallTransaction, Gx_mode))

	End Sub
	
	''' <summary>
	''' A fresh unattached row is needed for each record, because the previous one has already been
	''' added to the table.
	''' </summary>
	Private Sub CreateNewRowCalltransaction
		rowCallTransaction = Me.CallTransactionSet.CallTransaction.NewCallTransactionRow
	End Sub 

	''' <summary>
	''' Creates the buffer row before opening the scan, because ScanLoadCalltransaction writes into
	''' it at once.
	''' </summary>
	Private Sub LoadChildCalltransaction (ByVal startRow As Integer, ByVal maxRows As Integer) 
		CreateNewRowCalltransaction()
		ScanStartCalltransaction (startRow, maxRows)
		LoadDataCalltransaction (maxRows)
	End Sub

	''' <summary>
	''' Adds scanned records until the reader ends or nCount reaches maxRows. Example: maxRows 2
	''' with three matches adds two rows (nCount 1, then 2) and stops; the third is dropped when
	''' ScanEndCalltransaction closes the reader. BeginLoadData and EndLoadData suspend
	''' notifications, index upkeep and constraints while the rows are added.
	''' </summary>
	Private Sub LoadDataCalltransaction (ByVal maxRows As Integer) 
		Dim nCount As Integer

		CallTransactionSet.CallTransaction.BeginLoadData
		nCount = 0

		If RcdFound13 <> 0 Then
		 
			' Copies the first record into the current row again before the loop starts adding.
			ScanLoadCalltransaction

			' maxRows -1 never equals nCount, so unpaged loads run until the reader ends.
			Do While (RcdFound13 <> 0 AndAlso nCount <> maxRows)
				nCount = nCount + 1
				
				LoadRowCalltransaction
				CreateNewRowCalltransaction()
				ScanNextCalltransaction
			Loop 
		End If

		ScanEndCalltransaction

		CallTransactionSet.CallTransaction.EndLoadData
	End Sub 

	''' <summary>
	''' rowCallTransaction must already hold the CompanyContactID filter when this runs.
	''' </summary>
	Private Sub LoadByCompanyContactID (ByVal startRow As Integer, ByVal maxRows As Integer)
		ScanByCompanyContactID (startRow, maxRows)

		LoadDataCalltransaction (maxRows)
	End Sub 

	''' <summary>
	''' rowCallTransaction must already hold the EmployeeID filter when this runs.
	''' </summary>
	Private Sub LoadByEmployeeID (ByVal startRow As Integer, ByVal maxRows As Integer)
		ScanByEmployeeID (startRow, maxRows)

		LoadDataCalltransaction (maxRows)
	End Sub 

	''' <summary>
	''' Attaches the filled buffer row to the table; it must not be reused afterwards.
	''' </summary>
	Private Sub AddRowCalltransaction()
		Me.CallTransactionSet.CallTransaction.AddCallTransactionRow (rowCallTransaction)
	End Sub 

	''' <summary>
	''' CallTransactionUpdatedEvent is the backing delegate field VB creates for the event; it is
	''' Nothing when no handler is attached.
	''' </summary>
	Private Sub OnCallTransactionUpdated (e As CallTransactionEventArgs) 

		If Not CallTransactionUpdatedEvent Is Nothing Then
			RaiseEvent CallTransactionUpdated (Me, e)
		End If
	End Sub 

	Private Sub OnCallTransactionUpdating (e As CallTransactionEventArgs) 

		If Not CallTransactionUpdatingEvent Is Nothing Then
			RaiseEvent CallTransactionUpdating (Me, e)
		End If
	End Sub 
	''' <summary>
	''' Signature shared by the Updating and Updated events.
	''' </summary>
	Public Delegate Sub CallTransactionUpdateEventHandler (sender As Object, e As CallTransactionEventArgs) 

	''' <summary>
	''' Disposes the DataStore created by InitializeMembers; the next public call creates a new one.
	''' </summary>
	Protected Sub Cleanup() 

		dsDefault.Dispose()
	End Sub 

	''' <summary>
	''' Clears the scratch state a previous call left behind, so flags and captured originals never
	''' leak from one call into the next.
	''' </summary>
	Private Sub Initialize()
		resourceManager = Deklarit.Utils.ResourceManager.Instance 
		RcdFound13 = 0
		_Gxremove = false

		m__CallDateOriginal = new Object
		m__CallNoteOriginal = new Object
		m__CallOrderOriginal = new Object
		m__CallCompletedOriginal = new Object
		m__EmployeeIDOriginal = new Object
		m__CompanyContactIDOriginal = new Object
		_Condition = false
	 
		scmdbuf = ""
	
		If (Me.Transaction Is Nothing) Then
			' Only runs while no transaction was set, so an explicitly assigned Transaction takes
			' precedence over the thread slot.
			Me.Transaction = CType(System.Threading.Thread.GetData (System.Threading.Thread.GetNamedDataSlot("_Deklarit_Transaction")), IDbTransaction)
		End If

	End Sub 

	''' <summary>
	''' Event data for Updating and Updated: the row being saved and the statement kind; Row can be
	''' replaced by a handler.
	''' </summary>
	Public Class CallTransactionEventArgs 
		Inherits System.EventArgs

		Public _statementType As StatementType
		Public _dataRow As CallTransactionDataSet.CallTransactionRow

		Public Sub New (row As CallTransactionDataSet.CallTransactionRow, statementType As StatementType) 

			_dataRow = row
			_statementType = statementType
		End Sub 

		Public ReadOnly Property StatementType() As StatementType
			Get
				return _statementType
			End Get
		End Property 

		Public Property Row() As CallTransactionDataSet.CallTransactionRow
			Get
				return _dataRow
			End Get
			Set
				_dataRow = value
			End Set
		End Property 
	End Class 
	
	
	
	''' <summary>
	''' Thrown by Fill with an ID when no call has that key; the protected constructor rebuilds it
	''' from SerializationInfo, as serializable exceptions require.
	''' </summary>
	<System.Serializable()>
	Public Class CallTransactionNotFoundException 
		Inherits Deklarit.DataNotFoundException

    Public Sub New()

    End Sub

    Public Sub New(ByVal message As String)
      MyBase.New(message)

    End Sub

    Public Sub New(ByVal message As String, _
            ByVal inner As Exception)
      MyBase.New(message, inner)

    End Sub

    Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, _
                      ByVal context As System.Runtime.Serialization.StreamingContext)
        MyBase.New(info, context)
    End Sub 
  End Class

	''' <summary>
	''' Thrown when a saved call's EmployeeID matches no Employee row.
	''' </summary>
	<System.Serializable()>
	Public Class EmployeeForeignKeyNotFoundException 
		Inherits Deklarit.ForeignKeyNotFoundException

    Public Sub New()

    End Sub

    Public Sub New(ByVal message As String)
      MyBase.New(message)

    End Sub

    Public Sub New(ByVal message As String, _
            ByVal inner As Exception)
      MyBase.New(message, inner)

    End Sub

    Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, _
                      ByVal context As System.Runtime.Serialization.StreamingContext)
        MyBase.New(info, context)
    End Sub 
  End Class

	''' <summary>
	''' Thrown when a saved call's CompanyContactID matches no CompanyContact row.
	''' </summary>
	<System.Serializable()>
	Public Class CompanyContactForeignKeyNotFoundException 
		Inherits Deklarit.ForeignKeyNotFoundException

    Public Sub New()

    End Sub

    Public Sub New(ByVal message As String)
      MyBase.New(message)

    End Sub

    Public Sub New(ByVal message As String, _
            ByVal inner As Exception)
      MyBase.New(message, inner)

    End Sub

    Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, _
                      ByVal context As System.Runtime.Serialization.StreamingContext)
        MyBase.New(info, context)
    End Sub 
  End Class

	''' <summary>
	''' This nested class is the one the unqualified name in CheckIntegrityErrorsCalltransaction
	''' resolves to, thrown when a foreign-key error occurs although both parent rows are found.
	''' </summary>
	<System.Serializable()>
	Public Class ForeignKeyNotFoundException 
		Inherits Deklarit.ForeignKeyNotFoundException

    Public Sub New()

    End Sub

    Public Sub New(ByVal message As String)
      MyBase.New(message)

    End Sub

    Public Sub New(ByVal message As String, _
            ByVal inner As Exception)
      MyBase.New(message, inner)

    End Sub

    Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, _
                      ByVal context As System.Runtime.Serialization.StreamingContext)
        MyBase.New(info, context)
    End Sub 
  End Class

	''' <summary>
	''' Thrown when the concurrency read finds its command Locked.
	''' </summary>
	<System.Serializable()>
	Public Class CallTransactionDataLockedException 
		Inherits Deklarit.DataLockedException

    Public Sub New()

    End Sub

    Public Sub New(ByVal message As String)
      MyBase.New(message)

    End Sub

    Public Sub New(ByVal message As String, _
            ByVal inner As Exception)
      MyBase.New(message, inner)

    End Sub

    Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, _
                      ByVal context As System.Runtime.Serialization.StreamingContext)
        MyBase.New(info, context)
    End Sub 
  End Class

	''' <summary>
	''' Thrown when the stored row is missing or differs from the values captured when it was
	''' loaded.
	''' </summary>
	<System.Serializable()>
	Public Class CallTransactionDataChangedException 
		Inherits Deklarit.DataChangedException

    Public Sub New()

    End Sub

    Public Sub New(ByVal message As String)
      MyBase.New(message)

    End Sub

    Public Sub New(ByVal message As String, _
            ByVal inner As Exception)
      MyBase.New(message, inner)

    End Sub

    Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, _
                      ByVal context As System.Runtime.Serialization.StreamingContext)
        MyBase.New(info, context)
    End Sub 
  End Class

End Class  

''' <summary>
''' What callers reach on CallTransactionDataAdapter through this interface: IDataAdapter, the members the
''' adapter's Implements clauses name, and the fill overloads the grids call.
''' </summary>
Public Interface ICallTransactionDataAdapter
  Inherits IDataAdapter
#Region "Interface Methods"
  Overloads Function Fill(ByVal dataSet As DataSet) As Integer
  Overloads Function Update(ByVal dataSet As DataSet) As Integer
  Function FillPage(ByVal dataSet As CallTransactionDataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
#End Region
End Interface
